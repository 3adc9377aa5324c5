''' <summary>
''' Lets the user pick a setup file on a button click, hands the path to clsSetup, which returns one
''' string read from the file, and shows that string in Label2 after DeCode transforms it.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Setup As New clsSetup
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.InitialDirectory = "C:\Program Files\Synevel\Milliflex Rapid"
        OpenFileDialog1.FileName = "Setup.mix"
        ' Nonexistent names are allowed through, so SetupInitialize shows its own message and
        ' returns an empty string, which DeCode passes on as empty.
        OpenFileDialog1.CheckFileExists = False
        OpenFileDialog1.Title = " Find Milliflex Rapid Setup File"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Label2.Text = DeCode(Setup.SetupInitialize(OpenFileDialog1.FileName))
        End If
    End Sub

    ''' <summary>
    ''' Rotates each character's 8-bit code right by one bit, so the lowest bit becomes the highest,
    ''' and joins the results into the returned string.
    ''' </summary>
    Friend Function DeCode(ByVal strCoded As String) As String

        Dim bytANSI As Byte
        Dim shtDecoded As Short
        Dim shtWorking As Short

        Dim strDecoded As String

        strDecoded = ""

        If strCoded <> "" Then

            For shtWorking = 1 To Len(strCoded)
                bytANSI = CByte(Asc(Mid(strCoded, shtWorking, 1)))
                ' Odd codes carry their low bit into bit 7: 3 gives 3-1+256=258, halved to 129.
                ' Even codes are simply halved: 4 gives 2.
                If (bytANSI And &H1) > 0 Then
                    shtDecoded = CShort(bytANSI - &H1 + &H100)
                    shtDecoded = CShort(shtDecoded / 2)
                Else
                    shtDecoded = CShort(bytANSI / 2)
                End If
                strDecoded = strDecoded & Chr(shtDecoded)
            Next
        End If
        DeCode = strDecoded

    End Function

End Class
