' Reads a binary setup file through one sequence of FileGet calls, so the order of those calls
' fixes the layout the file must have. That layout is two Singles, a 20-character field, another
' Single, three Short version numbers and a Single code, then three strings, each preceded by a
' Short length. Only the last string is returned.
Option Strict On

Public Class clsSetup

    Private Structure SetupStructure
        Public sglInstallationCode As Single
        Public booFirstStartDone As Boolean
        Public byHardware As Byte
        Public dteCalibration As Date
        Public strImage As String
        Public strData As String
        Public strRepository As String
    End Structure

    Private SetupData As SetupStructure
    Private intInternalMajor As Short
    Private intInternalMinor As Short
    Private intInternalRevision As Short
    Private shtChannel As Short
    Private strTargetFile As String

    Public Function SetupInitialize(ByVal strLocation As String) As String

        strTargetFile = strLocation
        ' FreeFile returns a file number that is not in use, which every later call here relies
        ' on.
        shtChannel = CShort(FreeFile)

        Dim shtLongueur As Short
        Dim sglDummy1 As Single
        Dim sglDummy2 As Single
        Dim strData As String
        ' Padding to 20 spaces makes the FileGet at 90 read exactly 20 characters, because passing
        ' False means no length prefix is read first.
        strData = Space(20)

        ' Dir returns an empty string when nothing matches the path, so a missing file skips all
        ' reads and goes to the message.
        If Dir(strLocation) <> "" Then
            FileOpen(shtChannel, strTargetFile, OpenMode.Binary)
            ' Both reads go into the same variable just to move the file position past two
            ' Singles.
            FileGet(shtChannel, sglDummy1)
            FileGet(shtChannel, sglDummy1)
            FileGet(shtChannel, strData, , False)
            FileGet(shtChannel, sglDummy2)
            FileGet(shtChannel, intInternalMajor)
            FileGet(shtChannel, intInternalMinor)
            FileGet(shtChannel, intInternalRevision)
            FileGet(shtChannel, SetupData.sglInstallationCode)

            ' Space allocates as many characters as the stored Short says, so the next FileGet
            ' reads exactly that count. A stored 12 reads the following 12 characters.
            FileGet(shtChannel, shtLongueur)
            SetupData.strImage = Space(shtLongueur)
            FileGet(shtChannel, SetupData.strImage, , False)

            FileGet(shtChannel, shtLongueur)
            SetupData.strData = Space(shtLongueur)
            FileGet(shtChannel, SetupData.strData, , False)

            FileGet(shtChannel, shtLongueur)
            SetupData.strRepository = Space(shtLongueur)
            FileGet(shtChannel, SetupData.strRepository, , False)
            ' The file is closed before the return, so the channel number is released on this
            ' path.
            FileClose(shtChannel)
            Return (SetupData.strRepository)
        End If
        MsgBox("There is no Milliflex Rapid Setup file in this location.", MsgBoxStyle.OKOnly)
        Return ""
    End Function
End Class
