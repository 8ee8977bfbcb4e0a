Imports System
Imports System.IO
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml.Serialization
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Checksum

Public NotInheritable Class XMLFileHandling
#Region "Private constants"
    ''' <summary>
    ''' Sample key, if this is ever used for anything other than this sample application it must be protected better.
    ''' </summary>
    Private Shared XFHByteKey() As Byte = System.Text.Encoding.ASCII.GetBytes("KEY_PLACEHOLDER_24_BYTES")
    Private Shared XFHByteIV() As Byte = {5, 177, 33, 224, 66, 114, 88, 99}
#End Region

#Region "Private read only properties"
    Private Shared ReadOnly Property ByteKey() As Byte()
        Get
            Return XFHByteKey
        End Get
    End Property
    Private Shared ReadOnly Property ByteIV() As Byte()
        Get
            Return XFHByteIV
        End Get
    End Property
#End Region

#Region "Serializing/Deserializing methods"

    ''' <summary>Serialises an object, currently places it in a memory stream</summary>
    ''' <param name="objectToSerialize">Object to be serialised</param>
    ''' <remarks>Memory stream containing an XML representation of the object</remarks>
    Private Shared Function serialiseObject(ByVal objectToSerialize As Object) As MemoryStream
        Dim stream As New MemoryStream
        Dim writeStream As New MemoryStream
        Dim x As New XmlSerializer(objectToSerialize.GetType)
        Dim writer As New StreamWriter(writeStream, System.Text.Encoding.UTF8)
        x.Serialize(writer, objectToSerialize)
        writeStream.WriteTo(stream)

        writeStream.Close()
        writer.Close()

        Return stream
    End Function

    ''' <summary>Deserialises an object</summary>
    ''' <param name="deserializedObject">The object to serialise</param>
    ''' <param name="readingPath">Path to the file to be deserialised</param>
    ''' <remarks>The object if successful, nothing if not or if the XML file isn't valid</remarks>
    Private Shared Function deserialiseObject(ByVal deserializedObject As Object, ByVal readingPath As String) As Object

        Try
            Using reader As New StreamReader(readingPath)
                Dim x As New XmlSerializer(deserializedObject.GetType)
                deserializedObject = x.Deserialize(reader)
            End Using
        Catch ex As FileNotFoundException
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try

        Return deserializedObject

    End Function

    ''' <summary>Deserialises an object</summary>
    ''' <param name="deserializedObject">The object to serialise</param>
    ''' <param name="stringReader">String reader to be deserialised</param>
    ''' <remarks>The object if successful, nothing if not or if the XML file isn't valid</remarks>
    Private Shared Function deserialiseObject(ByVal deserializedObject As Object, ByVal stringReader As StringReader) As Object

        Try
            Dim x As New XmlSerializer(deserializedObject.GetType)
            deserializedObject = x.Deserialize(stringReader)
        Catch ex As FileNotFoundException
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try

        Return deserializedObject

    End Function

#End Region

#Region "Zipping/unzipping by stream methods"

    ''' <summary>Zips a stream.</summary>
    ''' <param name="inStream">Input stream</param>
    ''' <param name="filename">Filename that the input stream will be stored as in the zip file</param>
    ''' <remarks>A memory stream containing the zipped file</remarks>
    Private Shared Function doZipStream(ByVal inStream As MemoryStream, ByVal filename As String) As MemoryStream
        Dim crc As New Crc32()
        Dim strmZipOutputStream As ZipOutputStream = Nothing
        Dim returnedStream As New MemoryStream()

        Try

            Dim writingMemoryStream As New MemoryStream()
            '' Compression Level: 1-9
            '' 9: Best Compression
            strmZipOutputStream = New ZipOutputStream(writingMemoryStream)
            strmZipOutputStream.SetLevel(5)

            Dim writingBuffer() As Byte = inStream.ToArray()
            Dim zipEntry As New ZipEntry(filename)
            zipEntry.DateTime = DateTime.Now
            zipEntry.Size = inStream.Length
            inStream.Close()
            crc.Reset()
            crc.Update(writingBuffer)
            zipEntry.Crc = crc.Value
            strmZipOutputStream.PutNextEntry(zipEntry)
            strmZipOutputStream.Write(writingBuffer, 0, writingBuffer.Length)
            Try
                strmZipOutputStream.Finish()
            Catch ex As Exception

            End Try

            '' before returning this must be done
            writingMemoryStream.WriteTo(returnedStream)
            writingMemoryStream.Close()
            strmZipOutputStream.Close()
        Catch ex As Exception
            Throw ex
        Finally
            Try
                strmZipOutputStream.Close()
            Catch ex As Exception
                '' Do nothing.
            End Try
        End Try

        Return returnedStream

    End Function

    ''' <summary>Unzips a stream.</summary>
    ''' <param name="inStream">Input stream</param>
    ''' <remarks>A memory stream containing reference to the unzipped file</remarks>
    Private Shared Function doUnzipStream(ByVal inStream As FileStream) As MemoryStream
        Dim crc As New Crc32()
        Dim strmZipInputStream As ZipInputStream = Nothing
        Dim returnedStream As New MemoryStream()

        Try
            strmZipInputStream = New ZipInputStream(inStream)
            Dim objZipEntry As ZipEntry
            objZipEntry = strmZipInputStream.GetNextEntry

            While Not IsNothing(objZipEntry)
                If objZipEntry.IsDirectory Then
                    Exit While
                ElseIf objZipEntry.IsFile Then
                    Dim writeStream As New MemoryStream
                    Dim size As Integer = 2048
                    Dim data() As Byte = New Byte(2048) {}

                    While True
                        size = strmZipInputStream.Read(data, 0, data.Length)
                        If size > 0 Then
                            writeStream.Write(data, 0, size)
                        Else
                            Exit While
                        End If
                    End While

                    '' before returning this must be done
                    writeStream.WriteTo(returnedStream)
                    writeStream.Close()
                    Exit While

                End If

                objZipEntry = strmZipInputStream.GetNextEntry
            End While
        Catch ex As Exception
            Return returnedStream
        Finally
            Try
                strmZipInputStream.Close()
            Catch ex As Exception
                '' Do nothing.
            End Try
        End Try

        Return returnedStream

    End Function

#End Region

#Region "Encrypting/unencrypting methods"

    ''' <summary>Encrypt a file</summary>
    ''' <param name="outputStream">The file's file stream</param>
    ''' <returns>A memory stream containing the encrypted file</returns>
    Private Shared Function encryptFile(ByVal outputStream As MemoryStream) As MemoryStream

        Try
            Dim DES As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider()
            Dim encryptor As ICryptoTransform
            DES.Key = ByteKey
            DES.IV = ByteIV

            encryptor = DES.CreateEncryptor
            Dim mso As New MemoryStream()
            Dim encStream As New CryptoStream(mso, encryptor, CryptoStreamMode.Write)

            encStream.Write(outputStream.ToArray, 0, CType(outputStream.Length, Integer))
            encStream.Flush()
            encStream.FlushFinalBlock()
            Dim retBytes() As Byte = mso.ToArray

            encStream.Close()
            encryptor.Dispose()
            DES.Clear()

            Return New MemoryStream(retBytes)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>Unencrypt a file</summary>
    ''' <param name="readingPath">Path of the file to be unencrypted</param>
    ''' <returns>A memory stream containing the unencrypted file</returns>
    Private Shared Function unencryptFile(ByVal readingPath As String) As MemoryStream
        Dim msoOut As New MemoryStream()

        Try
            Using fsIn As New FileStream(readingPath, FileMode.Open, FileAccess.Read)

                Dim DES As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider()
                Dim encryptor As ICryptoTransform
                DES.Key = ByteKey
                DES.IV = ByteIV

                encryptor = DES.CreateDecryptor()

                Dim encStream As New CryptoStream(fsIn, encryptor, CryptoStreamMode.Read)

                Dim size As Integer = 2048
                Dim data() As Byte = New Byte(2048) {}

                While True
                    size = encStream.Read(data, 0, data.Length)
                    If (size > 0) Then
                        msoOut.Write(data, 0, size)
                    Else
                        Exit While
                    End If
                End While

                encStream.Close()
                fsIn.Close()

                encryptor.Dispose()
                DES.Clear()
            End Using
        Catch e As Exception
            msoOut.Close()
            Return New MemoryStream
        End Try

        Return msoOut

    End Function

#End Region

#Region "Public methods for serializing and deserializing"

    ''' <summary>
    ''' Serialize an object with possible zip or zip and encrypt
    ''' </summary>
    ''' <param name="objectToSerialize">Object to be serialized</param>
    ''' <param name="writingPath">Path of serialized file</param>
    ''' <param name="zippedAndEncrypted">If true, zip and encrypt the output file</param>
    ''' <remarks></remarks>
    Public Shared Sub serializeObject(ByVal objectToSerialize As Object, ByVal writingPath As String, ByVal zippedAndEncrypted As Boolean)
        Try
            '' Serialise the object to a memory stream
            Dim serializedStream As MemoryStream = serialiseObject(objectToSerialize)
            '' Without zip and encryption the file is the plain XML
            If Not zippedAndEncrypted Then
                File.WriteAllBytes(writingPath, serializedStream.ToArray())
                Return
            End If
            '' Zip the serialized stream
            Dim zippedStream As MemoryStream = doZipStream(serializedStream, "Assessment.xml")
            '' Encrypt the zipped stream
            Dim encryptedZippedStream As MemoryStream = encryptFile(zippedStream)
            '' Save the file to disc.
            Using fs As New FileStream(writingPath, FileMode.Create)
                encryptedZippedStream.WriteTo(fs)

                fs.Flush()
                zippedStream.Close()
                serializedStream.Close()
                fs.Close()
            End Using

        Catch ex As Exception
            Dim msg As String = "Could not save the file. Please try again."
            msg &= Environment.NewLine & Environment.NewLine
            msg &= "Error detail: " & Environment.NewLine
            msg &= ex.Message

            Throw New AssessmentSerializationException(msg)

        End Try
    End Sub

    ''' <summary>
    ''' Serialize an object and return the serialized stream in a memory stream
    ''' </summary>
    ''' <param name="objectToSerialize">Object to be serialized</param>
    ''' <returns>Serialized stream</returns>
    '''
    Public Shared Function serializeObject(ByVal objectToSerialize As Object) As MemoryStream
        Try
            '' Serialise the object to a memory stream
            Dim serializedStream As MemoryStream = serialiseObject(objectToSerialize)
            '' Zip the serialized stream
            Dim zippedStream As MemoryStream = doZipStream(serializedStream, "Assessment.xml")
            '' Encrypt the zipped stream
            Dim encryptedZippedStream As MemoryStream = encryptFile(zippedStream)
            zippedStream.Close()

            Return encryptedZippedStream
        Catch ex As Exception
            Dim msg As String = "Could not save the file. Please try again."
            msg &= Environment.NewLine & Environment.NewLine
            msg &= "Error detail: " & Environment.NewLine
            msg &= ex.Message

            Throw New AssessmentSerializationException(msg)

        End Try
    End Function

    '<summary>Deserialize the file into the object that was passed with possibly unzip and unencrypt in intermediate steps</summary>
    Public Shared Function deserializeObject(ByVal deserializedObject As Object, ByVal readingPath As String, ByVal isZippedAndEncrypted As Boolean) As Object
        If Not isZippedAndEncrypted Then Return deserialiseObject(deserializedObject, readingPath)
        Dim temporaryFile As String
        temporaryFile = System.IO.Path.GetTempFileName()

        Try
            '' Unencrypt the file
            Dim unencryptedStream As MemoryStream = unencryptFile(readingPath)

            '' Save the unencrypted stream to a temporary file
            Dim fs As BinaryWriter = New BinaryWriter(New FileStream(temporaryFile, FileMode.Create))
            fs.Write(unencryptedStream.ToArray)
            fs.Close()
            unencryptedStream.Close()

            '' Unzip the stream to a temporary file
            Dim fsr As FileStream = New FileStream(temporaryFile, FileMode.Open)

            Dim unzippedStream As MemoryStream = doUnzipStream(fsr)
            fsr.Close()

            fs = New BinaryWriter(New FileStream(temporaryFile, FileMode.Create))
            fs.Write(unzippedStream.ToArray)
            fs.Close()
            unzippedStream.Close()

            '' Deserialize the contents of the XML file to the object
            deserializedObject = deserialiseObject(deserializedObject, _
                temporaryFile)
            unencryptedStream.Close()

        Catch ex As Exception
            Return Nothing
        Finally
            '' Always delete the temporary file
            Try
                File.Delete(temporaryFile)
            Catch
                '' do nothing, delete was not done
            End Try
        End Try

        Return deserializedObject

    End Function

    '<summary>Deserialize the file into the object that was passed with possibly unzip and unencrypt in intermediate steps</summary>
    Public Shared Function deserializeObject(ByVal deserializedObject As Object, ByVal stringReader As StringReader) As Object

        Return deserialiseObject(deserializedObject, stringReader)
    End Function

#End Region

End Class
