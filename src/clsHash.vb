' Computes a hexadecimal digest of a string or of a file's contents with MD5, SHA1, SHA256, SHA384
' or SHA512, chosen by the HASH enum. Both methods produce the raw digest bytes and then format
' each byte as two uppercase hex digits. HashString hashes the ASCII bytes of the text. HashFile
' streams the file from disk and closes the stream after hashing.
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

Public Class clsHash

    Public Shared Function HashString(ByVal Value As String,
                                      ByVal Hash As clsHash.HASH) As String
        ' Result starts as one zero byte, so a HASH value outside the listed cases returns "00".
        Dim Data() As Byte = New Byte(0) {}
        Dim Result() As Byte = New Byte(0) {}
        Dim Output As String = ""
        Dim Character As String = ""

        'Setup algorithm
        Select Case Hash
            Case clsHash.HASH.MD5
                Dim md5 As New MD5CryptoServiceProvider()

                ' ASCII encoding turns every non-ASCII character into '?', so "ä" and "?" give the
                ' same hash.
                Data = System.Text.Encoding.ASCII.GetBytes(Value)
                Result = md5.ComputeHash(Data)
            Case clsHash.HASH.SHA1
                Dim sha1 As New SHA1Managed()

                Data = System.Text.Encoding.ASCII.GetBytes(Value)
                Result = sha1.ComputeHash(Data)
            Case clsHash.HASH.SHA256
                Dim sha256 As New SHA256Managed()

                Data = System.Text.Encoding.ASCII.GetBytes(Value)
                Result = sha256.ComputeHash(Data)
            Case clsHash.HASH.SHA384
                Dim sha384 As New SHA384Managed()

                Data = System.Text.Encoding.ASCII.GetBytes(Value)
                Result = sha384.ComputeHash(Data)
            Case clsHash.HASH.SHA512
                Dim sha512 As New SHA512Managed()

                Data = System.Text.Encoding.ASCII.GetBytes(Value)
                Result = sha512.ComputeHash(Data)
        End Select

        'Loop through each byte of the hashed data and format each one as a hexadecimal string
        For i As Integer = 0 To Result.Length - 1
            ' Hex returns uppercase digits without leading zeros. For example, byte 10 gives "A",
            ' which is padded to "0A". The output is therefore twice the digest length, for
            ' example 64 characters for SHA256.
            Character = Hex(Result(i))
            If Len(Character) = 1 Then
                Character = "0" & Character
            End If
            Output += Character
        Next

        'Return hexadecimal string
        HashString = Output
    End Function

    Public Shared Function HashFile(ByVal File As String,
                                     ByVal Hash As clsHash.HASH) As String
        ' Opening fails with an exception if the file is missing. Other readers stay allowed while
        ' it is hashed.
        Dim ObjectStream As New FileStream(File, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)
        Dim Result() As Byte = New Byte(0) {}
        Dim Output As String = ""
        Dim Character As String = ""

        'Setup algorithm
        Select Case Hash
            Case clsHash.HASH.MD5
                Dim md5 As New MD5CryptoServiceProvider

                ' ComputeHash reads the stream to its end. The digest is then taken from the
                ' algorithm's Hash property rather than from the return value.
                md5.ComputeHash(ObjectStream)
                Result = md5.Hash
            Case clsHash.HASH.SHA1
                Dim sha1 As New SHA1Managed

                sha1.ComputeHash(ObjectStream)
                Result = sha1.Hash
            Case clsHash.HASH.SHA256
                Dim sha256 As New SHA256Managed

                sha256.ComputeHash(ObjectStream)
                Result = sha256.Hash
            Case clsHash.HASH.SHA384
                Dim sha384 As New SHA384Managed

                sha384.ComputeHash(ObjectStream)
                Result = sha384.Hash
            Case clsHash.HASH.SHA512
                Dim sha512 As New SHA512Managed

                sha512.ComputeHash(ObjectStream)
                Result = sha512.Hash
        End Select

        'Close the file stream; the hashing is complete
        ObjectStream.Close()

        'Loop through each byte of the hashed data and format each one as a hexadecimal string
        For i As Integer = 0 To Result.Length - 1
            ' The same two-digit formatting as HashString is used, so string and file digests can
            ' be compared as text.
            Character = Hex(Result(i))
            If Len(Character) = 1 Then
                Character = "0" & Character
            End If
            Output += Character
        Next

        'Return hexadecimal hash
        HashFile = Output
    End Function


    ''' <summary>
    ''' These members select the algorithm. Any other value yields "00".
    ''' </summary>
    Public Enum HASH
        MD5
        SHA1
        SHA256
        SHA384
        SHA512
    End Enum

End Class
