Imports System.IO
Imports System.Text

''' <summary>
''' Shell link (.lnk) files in their documented binary format: the header, then the optional ID
''' list, then LinkInfo, whose local base path and common path suffix make the target.
''' </summary>
Public NotInheritable Class clsShortcut
    Public Class ShellShortcut
        Private Const HeaderSize As Integer = &H4C
        Private Const HasLinkTargetIDList As Integer = &H1
        Private Const HasLinkInfo As Integer = &H2
        Private Const VolumeIDAndLocalBasePath As Integer = &H1
        Private Shared ReadOnly LinkClsid As New Guid("00021401-0000-0000-C000-000000000046")
        Private ReadOnly linkFile As String

        ''' <summary>Target of the link; empty when the file is new or has no local base path.</summary>
        Public Property Path As String = String.Empty

        ''' <summary>Reads the target of an existing link; a file that is no link throws.</summary>
        Public Sub New(ByVal linkPath As String)
            linkFile = linkPath
            If Not File.Exists(linkPath) Then Return
            Dim data As Byte() = File.ReadAllBytes(linkPath)
            If data.Length < HeaderSize OrElse BitConverter.ToInt32(data, 0) <> HeaderSize OrElse New Guid(data.Skip(4).Take(16).ToArray()) <> LinkClsid Then
                Throw New InvalidDataException(linkPath & " is not a shell link.")
            End If
            Dim flags As Integer = BitConverter.ToInt32(data, 20)
            Dim offset As Integer = HeaderSize
            If (flags And HasLinkTargetIDList) <> 0 Then offset += 2 + BitConverter.ToUInt16(data, offset)
            If (flags And HasLinkInfo) <> 0 AndAlso (BitConverter.ToInt32(data, offset + 8) And VolumeIDAndLocalBasePath) <> 0 Then
                Path = ReadText(data, offset + BitConverter.ToInt32(data, offset + 16)) & ReadText(data, offset + BitConverter.ToInt32(data, offset + 24))
            End If
        End Sub

        Private Shared Function ReadText(ByVal data As Byte(), ByVal start As Integer) As String
            Dim finish As Integer = Array.IndexOf(data, CByte(0), start)
            Return Encoding.Default.GetString(data, start, finish - start)
        End Function

        ''' <summary>Writes the link with a header and a LinkInfo that holds the target as local base path.</summary>
        Public Sub Save()
            Dim target As Byte() = Encoding.Default.GetBytes(Path & ControlChars.NullChar)
            Dim volume As Byte() = {16, 0, 0, 0, 3, 0, 0, 0, 0, 0, 0, 0, 16, 0, 0, 0, 0, 0, 0, 0}
            Using writer As New BinaryWriter(File.Create(linkFile))
                writer.Write(HeaderSize)
                writer.Write(LinkClsid.ToByteArray())
                writer.Write(HasLinkInfo)
                writer.Write(New Byte(HeaderSize - 25) {})
                ' LinkInfo: size, header size 0x1C, flags, then the offsets of the volume ID, the
                ' local base path, the network link (none) and the common path suffix (empty)
                writer.Write(&H1C + volume.Length + target.Length + 1)
                writer.Write(&H1C)
                writer.Write(VolumeIDAndLocalBasePath)
                writer.Write(&H1C)
                writer.Write(&H1C + volume.Length)
                writer.Write(0)
                writer.Write(&H1C + volume.Length + target.Length)
                writer.Write(volume)
                writer.Write(target)
                writer.Write(CByte(0))
                writer.Write(0)
            End Using
        End Sub
    End Class
End Class
