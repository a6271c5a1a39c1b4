Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports Xunit

''' <summary>The shared helpers of PublicModule: file names, text, lists, controls and the registry.</summary>
Public Class PublicModuleTests

    <Fact>
    Public Sub FileNamesWithoutADotOrAFolderKeepTheirWholeName()
        Dim file As String = "", ext As String = "", folder As String = ""

        ' A name without a dot gives an empty extension. With several dots only the last one
        ' splits, so "archive.tar.gz" keeps "archive.tar" as its name.
        DevideFileExt("README", file, ext)
        Assert.Equal({"README", ""}, {file, ext})
        DevideFileExt("archive.tar.gz", file, ext)
        Assert.Equal({"archive.tar", "gz"}, {file, ext})
        ' ChangeFileExt appends the new extension when the name has none, and otherwise replaces
        ' only the old one.
        Assert.Equal("README.txt", ChangeFileExt("README", "txt"))
        Assert.Equal("report.txt", ChangeFileExt("report.csv", "txt"))

        ' A name with no backslash gets an empty folder; with a backslash, the folder keeps its
        ' trailing backslash.
        DevideFullPath("a.txt", folder, file)
        Assert.Equal({"", "a.txt"}, {folder, file})
        DevideFullPath("C:\dir\a.txt", folder, file)
        Assert.Equal({"C:\dir\", "a.txt"}, {folder, file})
    End Sub

    <Fact>
    Public Sub ReturnCodesKeepEveryLineAndTheTextAfterTheLastOne()
        ' Removing every vbCr must give back "abc", so no letter is lost, including the "c" after
        ' the last CR. The test does not fix which line ending is added.
        Assert.Equal("abc", GetVBReturnCode("a" & vbCr & "b" & vbCr & "c").Replace(vbCr, ""))
    End Sub

    <Fact>
    Public Sub CsvImportWithLineNumbersAndSylkExportPutEachValueInItsColumn()
        Dim csv As String = Path.GetTempFileName(), slk As String = Path.GetTempFileName()
        Dim lineNo As String = "", first As String = "", second As String = "", lines As String() = Nothing
        Try
            File.WriteAllText(csv, "Bob,30" & vbCrLf)
            OnUiThread(
                Sub()
                    Dim list As New ListView()
                    list.Columns.Add("No") : list.Columns.Add("Name") : list.Columns.Add("Age")
                    ' With xLineNo the first column receives the row number, 0 for the first line,
                    ' and the CSV values shift into the columns after it.
                    InputCsv(list, csv, xLineNo:=True)
                    lineNo = list.Items(0).Text
                    first = list.Items(0).SubItems(1).Text
                    second = list.Items(0).SubItems(2).Text
                    OutputSilk(list, "8|20|8", "0", slk, True)
                End Sub)
            lines = File.ReadAllLines(slk)
        Finally
            File.Delete(csv)
            File.Delete(slk)
        End Try

        Assert.Equal({"0", "Bob", "30"}, {lineNo, first, second})
        ' Each header cell goes to the sheet column that the data of its list column goes to.
        Assert.Equal("F;P0;FG0C;X2", lines(Array.IndexOf(lines, "C;K""Name""") - 1))
        ' Name is list column 1 and lands in sheet column X2, and Age lands in X3, so sheet
        ' columns are the list index plus one. Header cells are centred, while the data cell uses
        ' picture 2 and left alignment.
        Assert.Equal("F;P2;FG0L;X2", lines(Array.IndexOf(lines, "C;K""Bob""") - 1))
        Assert.Equal("F;P0;FG0C;X3", lines(Array.IndexOf(lines, "C;K""Age""") - 1))
    End Sub

    <Fact>
    Public Sub EnablingDisablingAndWarningColourTheTextBoxes()
        ' The controls are typed Object so that Enabled, BackColor and ForeColor are read late
        ' bound.
        Dim box As Object = New TextBox With {.Name = "TxtFolder"}
        Dim button As Object = New Button With {.Name = "BtnOK", .BackColor = Color.Plum}

        ObjDisable(box)
        Assert.Equal({False, SystemColors.Control}, {box.Enabled, box.BackColor})
        ObjEnable(box)
        Assert.Equal({True, SystemColors.Window}, {box.Enabled, box.BackColor})
        ObjWarningON(box)
        ' The colours are compared by ARGB because a named Color and an equal-valued Color built
        ' from numbers are not Equal.
        Assert.Equal(Color.Red.ToArgb(), box.ForeColor.ToArgb())
        ObjWarningOFF(box)
        Assert.Equal(SystemColors.ControlText, box.ForeColor)
        ' Unlike the text box, the button keeps the back colour it was given when disabled.
        ObjDisable(button)
        Assert.Equal(Color.Plum, button.BackColor)
    End Sub

    <Fact>
    Public Sub SubKeyCheckTellsAnExistingKeyFromAMissingOne()
        ' After FreshRegistry the common key exists, so the check must tell it apart from a name
        ' that was never created.
        FreshRegistry()
        Assert.True(CheckRegSubKey2(REG_KEY_COMMON))
        Assert.False(CheckRegSubKey2("NoSuchKey"))
    End Sub

End Class
