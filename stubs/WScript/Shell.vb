' Stand-in for the Windows Script Host's WScript.Shell, which has no COM here: Mono's CreateObject
' finds this class by its ProgId in an assembly beside the program. It offers only what the
' program calls: CreateShortcut, and on the shortcut TargetPath, Arguments, WorkingDirectory,
' Description and Save. Shortcuts are read and written in the .lnk layout (MS-SHLLINK).
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

<ProgId("WScript.Shell")>
Public Class Shell
    Public Function CreateShortcut(ByVal path As String) As WshShortcut
        Return New WshShortcut(path)
    End Function
End Class

Public Class WshShortcut
    Private Const HasLinkTargetIDList As Integer = &H1
    Private Const HasLinkInfo As Integer = &H2
    Private Const HasName As Integer = &H4
    Private Const HasRelativePath As Integer = &H8
    Private Const HasWorkingDir As Integer = &H10
    Private Const HasArguments As Integer = &H20
    Private Const HasIconLocation As Integer = &H40
    Private Const IsUnicode As Integer = &H80
    Private Shared ReadOnly LinkCLSID As Byte() = New Guid("00021401-0000-0000-C000-000000000046").ToByteArray()

    Private ReadOnly fullName As String
    ' The header from FileAttributes on (times, size, icon index, show command, hot key) is kept.
    Private headerRest As Byte() = New Byte(51) {}
    Private relativePath As String
    Private iconLocation As String

    Public Property TargetPath As String = ""
    Public Property Arguments As String = ""
    Public Property WorkingDirectory As String = ""
    Public Property Description As String = ""

    Public Sub New(ByVal path As String)
        fullName = path
        headerRest(36) = 1 ' ShowCommand: SW_SHOWNORMAL
        If File.Exists(path) Then Load(File.ReadAllBytes(path))
    End Sub

    Private Sub Load(ByVal data As Byte())
        Dim reader As New BinaryReader(New MemoryStream(data))
        If reader.ReadInt32() <> &H4C Then Throw New InvalidDataException("Not a shell link: " & fullName)
        reader.ReadBytes(16)
        Dim flags As Integer = reader.ReadInt32()
        headerRest = reader.ReadBytes(52)
        If (flags And HasLinkTargetIDList) <> 0 Then reader.ReadBytes(reader.ReadUInt16())
        If (flags And HasLinkInfo) <> 0 Then
            Dim start As Long = reader.BaseStream.Position
            Dim size As Integer = reader.ReadInt32()
            reader.ReadInt32()
            Dim infoFlags As Integer = reader.ReadInt32()
            reader.ReadInt32()
            Dim localBasePathOffset As Integer = reader.ReadInt32()
            reader.ReadInt32()
            Dim commonPathSuffixOffset As Integer = reader.ReadInt32()
            If (infoFlags And 1) <> 0 Then
                TargetPath = AnsiString(data, start + localBasePathOffset) & AnsiString(data, start + commonPathSuffixOffset)
            End If
            reader.BaseStream.Position = start + size
        End If
        Dim unicode As Boolean = (flags And IsUnicode) <> 0
        If (flags And HasName) <> 0 Then Description = ReadStringData(reader, unicode)
        If (flags And HasRelativePath) <> 0 Then relativePath = ReadStringData(reader, unicode)
        If (flags And HasWorkingDir) <> 0 Then WorkingDirectory = ReadStringData(reader, unicode)
        If (flags And HasArguments) <> 0 Then Arguments = ReadStringData(reader, unicode)
        If (flags And HasIconLocation) <> 0 Then iconLocation = ReadStringData(reader, unicode)
    End Sub

    Private Shared Function AnsiString(ByVal data As Byte(), ByVal offset As Long) As String
        Dim last As Long = offset
        While data(last) <> 0
            last += 1
        End While
        Return Encoding.Default.GetString(data, offset, last - offset)
    End Function

    Private Shared Function ReadStringData(ByVal reader As BinaryReader, ByVal unicode As Boolean) As String
        Dim count As Integer = reader.ReadUInt16()
        If unicode Then Return Encoding.Unicode.GetString(reader.ReadBytes(count * 2))
        Return Encoding.Default.GetString(reader.ReadBytes(count))
    End Function

    ''' <summary>
    ''' Writes the link with its target as the LinkInfo local base path, no item ID list, and
    ''' Unicode string data; empty strings are left out.
    ''' </summary>
    Public Sub Save()
        Dim strings As New MemoryStream()
        Dim flags As Integer = HasLinkInfo Or IsUnicode
        flags = flags Or WriteStringData(strings, Description, HasName)
        flags = flags Or WriteStringData(strings, relativePath, HasRelativePath)
        flags = flags Or WriteStringData(strings, WorkingDirectory, HasWorkingDir)
        flags = flags Or WriteStringData(strings, Arguments, HasArguments)
        flags = flags Or WriteStringData(strings, iconLocation, HasIconLocation)

        ' VolumeID: its size, drive type 3 (fixed), serial 0, and an empty label at offset 16.
        Dim volumeId As Byte() = New Byte(16) {}
        BitConverter.GetBytes(volumeId.Length).CopyTo(volumeId, 0)
        BitConverter.GetBytes(3).CopyTo(volumeId, 4)
        BitConverter.GetBytes(16).CopyTo(volumeId, 12)
        Dim basePath As Byte() = Encoding.Default.GetBytes(If(TargetPath, "") & vbNullChar)
        Dim headerSize As Integer = &H1C
        Dim suffixOffset As Integer = headerSize + volumeId.Length + basePath.Length

        Using writer As New BinaryWriter(File.Create(fullName))
            writer.Write(&H4C)
            writer.Write(LinkCLSID)
            writer.Write(flags)
            writer.Write(headerRest)
            writer.Write(suffixOffset + 1)
            writer.Write(headerSize)
            writer.Write(1) ' VolumeIDAndLocalBasePath
            writer.Write(headerSize)
            writer.Write(headerSize + volumeId.Length)
            writer.Write(0)
            writer.Write(suffixOffset)
            writer.Write(volumeId)
            writer.Write(basePath)
            writer.Write(CByte(0))
            writer.Write(strings.ToArray())
            writer.Write(0) ' terminal block of the extra data
        End Using
    End Sub

    Private Shared Function WriteStringData(ByVal stream As MemoryStream, ByVal value As String, ByVal flag As Integer) As Integer
        If String.IsNullOrEmpty(value) Then Return 0
        Dim bytes As Byte() = Encoding.Unicode.GetBytes(value)
        stream.Write(BitConverter.GetBytes(CUShort(value.Length)), 0, 2)
        stream.Write(bytes, 0, bytes.Length)
        Return flag
    End Function
End Class
