' Persists an object as XML with an XmlSerializer built for its runtime type, so derived classes
' are written with their own public members. File saves go to a .tmp file first, which is then
' copied over the target.
Imports System.Xml.Serialization
Imports System.IO

Public Class ImportData

    Public Function Save(ByVal filename As String)
        Dim stream As FileStream
        Dim tempFile As String = filename & ".tmp"

        Dim fi As FileInfo = New FileInfo(tempFile)
        If fi.Exists Then
            fi.Delete()
        End If

        stream = New FileStream(tempFile, FileMode.Create)

        Try
            Save(stream)
        Finally
            stream.Close()
        End Try

        ' Overwrite is allowed, and the temporary file is deleted only after the copy succeeds.
        fi.CopyTo(filename, True)
        fi.Delete()

    End Function

    Public Function Save(ByVal stream As Stream)
        Dim serializer As XmlSerializer = New XmlSerializer(Me.GetType)
        serializer.Serialize(stream, Me)

    End Function

    Public Shared Function Load(ByVal filename As String, ByVal newType As Type)
        Dim fiTmp As FileInfo = New FileInfo(filename)

        If fiTmp.Exists Then
            File.Delete(filename)
        End If

        ' Returns a fresh default instance, so newType needs a public parameterless constructor.
        Return Activator.CreateInstance(newType)

    End Function

    Public Shared Function Load(ByVal stream As Stream, ByVal newType As Type)
        Dim serializer As XmlSerializer = New XmlSerializer(newType)

        Load = serializer.Deserialize(stream)

    End Function

End Class
