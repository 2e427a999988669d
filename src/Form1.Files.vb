' Loads and saves the form's settings as a Shift_JIS text file of "KEY:value" lines, one file
' extension per model radio button. Opening splits each line at its first colon and sends the
' value to a stored string, an Expand routine or a control, chosen by matching the key against a
' pattern. Saving writes a START line, then appends each section in a fixed order, and ends with
' an END line. MakeCh builds each channel record by writing the list positions of the grid's cell
' values as hex into fixed character positions of strCh. Both file handlers call
' GetSelectedModelType before reading selectedCat, which sets how many channel lines are read or
' written.
Option Explicit On

Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the record for channel ch from grid row ch-1. For columns 1 to 7 it finds the
    ''' position of the cell's value in that column's list and overwrites fixed characters of
    ''' strCh(ch) with that position in hex. Any characters not written here keep what the record
    ''' already held, for example from a loaded file.
    ''' </summary>
    Private Function MakeCh(ByVal ch As Integer) As String
        Dim idx As Integer
        Dim str As String

        ' Called before the selectedCat test further down, which decides how column 7 is encoded.
        GetSelectedModelType()

        ' A cell value found in no list entry leaves its characters unchanged. Exit For keeps the
        ' first match when a list holds the same entry twice.
        For idx = 0 To strPow.Length - 1
            If dgv.Item(1, ch - 1).Value = strPow(idx) Then
                ' Column 1 goes in as one byte at characters 5-6. For example, position 10 is
                ' written as "0A".
                str = idx.ToString("X2")
                Mid(strCh(ch), 5, 2) = str
                Exit For
            End If
        Next

        ' Two-byte fields are stored low byte first. For example, position 300 formats as "012C",
        ' so characters 9-10 get "2C" and characters 11-12 get "01".
        For idx = 0 To strUC.Length - 1
            If dgv.Item(2, ch - 1).Value = strUC(idx) Then
                str = idx.ToString("X4")
                Mid(strCh(ch), 11, 2) = Mid(str, 1, 2)
                Mid(strCh(ch), 9, 2) = Mid(str, 3, 2)
                Exit For
            End If
        Next

        ' Column 3 uses the same low-byte-first layout, at characters 13-16.
        For idx = 0 To strScrCode.Length - 1
            If dgv.Item(3, ch - 1).Value = strScrCode(idx) Then
                str = idx.ToString("X4")
                Mid(strCh(ch), 15, 2) = Mid(str, 1, 2)
                Mid(strCh(ch), 13, 2) = Mid(str, 3, 2)
                Exit For
            End If
        Next

        ' Column 4 goes in as one byte at characters 17-18.
        For idx = 0 To strScrType.Length - 1
            If dgv.Item(4, ch - 1).Value = strScrType(idx) Then
                str = idx.ToString("X2")
                Mid(strCh(ch), 17, 2) = str
                Exit For
            End If
        Next

        ' Column 5 is stored one higher than its list position. Position 0 becomes "0001", written
        ' as "01" at characters 21-22 and "00" at characters 23-24. Characters 19-20 are never
        ' touched here.
        For idx = 0 To strScrEx.Length - 1
            If dgv.Item(5, ch - 1).Value = strScrEx(idx) Then
                str = (idx + 1).ToString("X4")
                Mid(strCh(ch), 23, 2) = Mid(str, 1, 2)
                Mid(strCh(ch), 21, 2) = Mid(str, 3, 2)
                Exit For
            End If
        Next

        ' Column 6 goes in as one byte at characters 7-8, ahead of the column 1 byte.
        For idx = 0 To strSkip.Length - 1
            If dgv.Item(6, ch - 1).Value = strSkip(idx) Then
                str = idx.ToString("X2")
                Mid(strCh(ch), 7, 2) = str
                Exit For
            End If
        Next

        ' Only the two 467 categories encode column 7. The last entry of the list is written as
        ' "A5" instead of its position. With a five-entry list, position 4 gives "A5" and position
        ' 3 gives "03".
        If selectedCat = CAT_467N Then
            For idx = 0 To arChAssignN.Length - 1
                If dgv.Item(7, ch - 1).Value = arChAssignN(idx) Then
                    If idx = arChAssignN.Length - 1 Then
                        str = "A5"
                    Else
                        str = idx.ToString("X2")
                    End If
                    Mid(strCh(ch), 3, 2) = str
                    Exit For
                End If
            Next
        ElseIf selectedCat = CAT_467E Then
            For idx = 0 To arChAssignE.Length - 1
                If dgv.Item(7, ch - 1).Value = arChAssignE(idx) Then
                    If idx = arChAssignE.Length - 1 Then
                        str = "A5"
                    Else
                        str = idx.ToString("X2")
                    End If
                    Mid(strCh(ch), 3, 2) = str
                    Exit For
                End If
            Next
        Else
            ' Every other category gets "00" for the channel-assign byte, whatever the grid holds.
            Mid(strCh(ch), 3, 2) = "00"
        End If

        ' The channel name goes in as hex from character 31 for 32
        ' characters. Mid only overwrites and never lengthens, so strCh(ch) must already hold a
        ' full-length record or the tail is cut short.
        Mid(strCh(ch), 31, 32) = MakeCharacters2hex(dgv.Item(0, ch - 1).Value)
        ' The record is both returned and kept in strCh(ch), so the stored record matches the line
        ' that the save handler writes.
        Return strCh(ch)
    End Function

    ''' <summary>
    ''' Returns the chosen path, or "" when the dialog is cancelled. Callers treat "" as a reason to
    ''' stop. Because CheckFileExists is False, a typed name that does not exist is returned
    ''' unchanged.
    ''' </summary>
    Private Function SelectOpenFile(ByVal filter As String) As String
        Dim ofd As New OpenFileDialog()
        Dim filePath As String
        filePath = ""
        'ファイルの種類
        If Not String.IsNullOrEmpty(filter) Then
            ofd.Filter = filter
        End If
        'ファイルの種類を指定する
        ofd.FilterIndex = 0
        '[ファイル名]で表示されているファイル名を保持する
        ofd.RestoreDirectory = True
        '存在しないファイルが指定したとき警告を表示する（デフォルトでTrue）
        ofd.CheckFileExists = False
        '存在しないパスが指定されたとき警告を表示する（デフォルトでTrue）
        ofd.CheckPathExists = True

        'ダイアログを表示する
        If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            filePath = ofd.FileName
        End If
        Return filePath
    End Function

    ''' <summary>
    ''' Shows a save dialog and returns the chosen path, or "" on cancel. A file name is proposed
    ''' only when txtSER is shown.
    ''' </summary>
    Private Function SelectSaveFile(ByVal filter As String) As String
        Dim filePath As String
        filePath = ""
        Dim ofd As New SaveFileDialog()

        If txtSER.Visible Then
            ofd.FileName = txtReceiptNo.Text
            ' An empty serial gives no parentheses. For example, receipt "R123" with serial "45"
            ' proposes "R123(45)", and with an empty serial it proposes "R123".
            If txtSER.Text = "" Then
            Else
                ofd.FileName &= "(" & txtSER.Text & ")"
            End If
        End If

        'ファイルの種類
        If Not String.IsNullOrEmpty(filter) Then
            ofd.Filter = filter
        End If

        'ファイルの種類を指定する
        ofd.FilterIndex = 0
        '[ファイル名]で表示されているファイル名を保持する
        ofd.RestoreDirectory = True
        '存在しないファイルが指定したとき警告を表示する（デフォルトでTrue）
        ofd.CheckFileExists = False
        '存在しないパスが指定されたとき警告を表示する（デフォルトでTrue）
        ofd.CheckPathExists = True

        'ダイアログを表示する
        If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            filePath = ofd.FileName
        End If
        Return filePath
    End Function

    ''' <summary>
    ''' Picks the file filter from the checked model button, then applies every recognised line of
    ''' the file to the form in file order. A later line with the same key overwrites the earlier
    ''' value.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Dim str() As String
        Dim idx As Integer
        Dim CH_NO As Integer
        Dim filePath As String
        ' Uses the same encoding as the save handler, so text fields round-trip.
        Dim enc As Encoding = Encoding.GetEncoding("shift_jis")

        GetSelectedModelType()

        filePath = ""
        If rdoModelS70.Checked = True Then
            filePath = SelectOpenFile("S70 files(*.S70)|*.S70")
        ElseIf rdoModelS71.Checked = True Then
            filePath = SelectOpenFile("S71 files(*.S71)|*.S71")
        ElseIf rdoModelS72.Checked = True Then
            filePath = SelectOpenFile("S72 files(*.S72)|*.S72")
        ElseIf rdoModelBU70D.Checked = True Then
            filePath = SelectOpenFile("BU70D files(*.B70)|*.B70")
        ElseIf rdoModelBU71D.Checked = True Then
            filePath = SelectOpenFile("BU71D files(*.B71)|*.B71")
        ElseIf rdoModelM60.Checked = True Then
            filePath = SelectOpenFile("M60 files(*.M60)|*.M60")
        ElseIf rdoModelM61.Checked = True Then
            filePath = SelectOpenFile("M61 files(*.M61)|*.M61")
        ElseIf rdoModelM62.Checked = True Then
            filePath = SelectOpenFile("M62 files(*.M62)|*.M62")
        ElseIf rdoModelM80.Checked = True Then
            filePath = SelectOpenFile("M80 files(*.M80)|*.M80")
        ElseIf rdoModelBU60D.Checked = True Then
            filePath = SelectOpenFile("BU60D files(*.B60)|*.B60")
        ElseIf rdoModelBU61D.Checked = True Then
            filePath = SelectOpenFile("BU61D files(*.B61)|*.B61")
        ElseIf rdoModelS70E.Checked = True Then
            filePath = SelectOpenFile("S70E files(*.S70E)|*.S70E")
        ElseIf rdoModelS71E.Checked = True Then
            filePath = SelectOpenFile("S71E files(*.S71E)|*.S71E")
        ElseIf rdoModelBU70DE.Checked = True Then
            filePath = SelectOpenFile("BU70DE files(*.B70E)|*.B70E")
        ElseIf rdoModelBU71DE.Checked = True Then
            filePath = SelectOpenFile("BU71DE files(*.B71E)|*.B71E")
        ElseIf rdoModelM60E.Checked = True Then
            filePath = SelectOpenFile("M60E files(*.M60E)|*.M60E")
        ElseIf rdoModelM61E.Checked = True Then
            filePath = SelectOpenFile("M61E files(*.M61E)|*.M61E")
        ElseIf rdoModelBU60DE.Checked = True Then
            filePath = SelectOpenFile("BU60DE files(*.B60E)|*.B60E")
        ElseIf rdoModelBU61DE.Checked = True Then
            filePath = SelectOpenFile("BU61DE files(*.B61E)|*.B61E")
        End If

        ' Stops on cancel, and also when no model button is checked, because the path then stays
        ' "".
        If String.IsNullOrEmpty(filePath) Then Return

        Dim iniPath As String = filePath

        Try
            ' The whole file is read at once. Any exception jumps to the Catch block. Settings
            ' applied from earlier lines stay in place, and the title is not updated.
            Dim lines As String() = File.ReadAllLines(iniPath, enc)
            For idx = 0 To lines.Length - 1
                ' Limiting the split to 2 keeps any further colons inside the value. "END:" splits
                ' into "END" and "", and "START:..." matches no key, so both lines are ignored.
                str = Split(lines(idx), ":", 2)
                ' The key needs exactly two digits, so "CH05" gives 5 through Val, and a key such
                ' as "CH100" is ignored.
                If Regex.IsMatch(str(0), "^CH\d\d$") Then
                    CH_NO = CInt(Val(Regex.Replace(str(0), "CH", "")))

                    ' Channel numbers above the current category's maximum are dropped. If
                    ' selectedCat matches none of the four categories, every channel line is
                    ' ignored.
                    If selectedCat = CAT_467N Then
                        If CH_NO <= CH_467N_MAX Then
                            strCh(CH_NO) = str(1)
                            ExpandCh(CH_NO)
                        End If
                    ElseIf selectedCat = CAT_467E Then
                        If CH_NO <= CH_467E_MAX Then
                            strCh(CH_NO) = str(1)
                            ExpandCh(CH_NO)
                        End If
                    ElseIf selectedCat = CAT_351N Then
                        If CH_NO <= CH_351N_MAX Then
                            strCh(CH_NO) = str(1)
                            ExpandCh(CH_NO)
                        End If
                    ElseIf selectedCat = CAT_351E Then
                        If CH_NO <= CH_351E_MAX Then
                            strCh(CH_NO) = str(1)
                            ExpandCh(CH_NO)
                        End If
                    End If
                ElseIf Regex.IsMatch(str(0), "^SETTINGS$") Then
                    ' SETTINGS and SETTINGS22 both run ExpandSettings. The save handler writes
                    ' SETTINGS first, so the second call runs after both strings are loaded.
                    strSysAll = str(1)
                    ExpandSettings()
                ElseIf Regex.IsMatch(str(0), "^SETTINGS22$") Then
                    strSys22 = str(1)
                    ExpandSettings()
                ElseIf Regex.IsMatch(str(0), "^DIS_RESET$") Then
                    strDisReset = str(1)
                    ExpandDisReset()
                ElseIf Regex.IsMatch(str(0), "^DIS_ENTSET$") Then
                    strDisEntSet = str(1)
                    ExpandDisEntSet()
                ElseIf Regex.IsMatch(str(0), "^APPEAR_RPT_CH$") Then
                    strAppearRptCh = str(1)
                    ExpandAppearRptCh()
                ElseIf Regex.IsMatch(str(0), "^HIDE_SETMODE") Then
                    strHideSetmode = str(1)
                    ExpandHideSetmode()
                ElseIf Regex.IsMatch(str(0), "^OPENING[0123]$") Then
                    ' OPENING0 to OPENING3 map to indexes 0-3, the same range the save loop
                    ' writes.
                    CH_NO = CInt(Val(Regex.Replace(str(0), "OPENING", "")))
                    strOpen(CH_NO) = str(1)
                    txtOpen(CH_NO).Text = ExpandHex2characters(strOpen(CH_NO))
                ElseIf Regex.IsMatch(str(0), "^SMS[0123]$") Then
                    CH_NO = CInt(Val(Regex.Replace(str(0), "SMS", "")))
                    strSMS(CH_NO) = str(1)
                    ExpandSMS(CH_NO)
                ElseIf Regex.IsMatch(str(0), "^ID[012][0-9][0-9]$") Then
                    ' The number in the key selects grid row number-1. The save handler writes
                    ' ID001 to ID210.
                    CH_NO = CInt(Val(Regex.Replace(str(0), "ID", "")))
                    strID(CH_NO) = str(1)
                    IdGrid.Item(0, CH_NO - 1).Value = ExpandHex2characters(strID(CH_NO))
                ElseIf Regex.IsMatch(str(0), "^PINM$") Then
                    ' PINM is laid out as a one-character flag, a four-digit index and a one-digit
                    ' limit index. For example, "1001203" checks the box, selects index 12 and
                    ' selects limit 3.
                    If Mid(str(1), 1, 1) = "1" Then
                        chkMasterPIN.Checked = True
                    Else
                        chkMasterPIN.Checked = False
                    End If
                    cmbMasterPIN.SelectedIndex = CInt(Val(Mid(str(1), 2, 4)))
                    cmbMasterPINlimit.SelectedIndex = CInt(Val(Mid(str(1), 6, 1)))
                ElseIf Regex.IsMatch(str(0), "^PINS$") Then
                    ' PINS uses the same first five characters as PINM and has no limit digit.
                    If Mid(str(1), 1, 1) = "1" Then
                        chkSetmodePIN.Checked = True
                    Else
                        chkSetmodePIN.Checked = False
                    End If
                    cmbSetmodePIN.SelectedIndex = CInt(Val(Mid(str(1), 2, 4)))
                ElseIf Regex.IsMatch(str(0), "^SCRSP$") Then
                    If chkScrSp.Visible Then
                        ' A full record is 9 digits followed by 16 hex characters, 25 characters
                        ' in all. The short "0000000" written for an unchecked option fails this
                        ' pattern, so loading it clears the checkbox.
                        If Regex.IsMatch(str(1), "^[0-9]{2}[0-9]{3}[0-9]{2}[0-9]{2}[0-9A-F]{16}$") Then
                            chkScrSp.Checked = True
                            'Specific Screen - Operation Type
                            CH_NO = CInt(Val(Mid(str(1), 1, 2)))
                            If (CH_NO >= 16) AndAlso (CH_NO <= 63) Then
                                cmbScrSpType.SelectedIndex = CH_NO - 16 'Becuase it starts with an index of 0
                            Else
                                chkScrSp.Checked = False
                            End If
                            'Specific Screen - Group
                            CH_NO = CInt(Val(Mid(str(1), 3, 3)))
                            If (CH_NO >= 1) AndAlso (CH_NO <= 511) Then
                                cmbScrSpGrp.SelectedIndex = CH_NO - 1 'Becuase it starts with an index of 0
                            Else
                                chkScrSp.Checked = False
                            End If
                            'Specific Screen - Code
                            CH_NO = CInt(Val(Mid(str(1), 6, 2)))
                            If (CH_NO >= 1) AndAlso (CH_NO <= 50) Then
                                cmbScrSpCode.SelectedIndex = CH_NO - 1 'Becuase it starts with an index of 0
                            Else
                                chkScrSp.Checked = False
                            End If
                            'Specific Screen - Visible
                            CH_NO = CInt(Val(Mid(str(1), 8, 2)))
                            If CH_NO <= 1 Then
                                cmbScrSpVisible.SelectedIndex = CH_NO 'Becuase it starts with an index of 0
                            Else
                                chkScrSp.Checked = False
                            End If
                            'Specific Screen - Name
                            txtScrSpName.Text = ExpandHex2characters(Mid(str(1), 10))
                        Else
                            chkScrSp.Checked = False
                        End If
                    End If
                ElseIf Regex.IsMatch(str(0), "^CSM$") Then
                    ' The plain text fields are copied exactly as they appear in the file, with no
                    ' conversion.
                    txtCSM.Text = str(1)
                ElseIf Regex.IsMatch(str(0), "^SER$") Then
                    txtSER.Text = str(1)
                ElseIf Regex.IsMatch(str(0), "^VER$") Then
                    txtVer.Text = str(1)
                ElseIf Regex.IsMatch(str(0), "^RECEIPT_NO$") Then
                    txtReceiptNo.Text = str(1)
                ElseIf Regex.IsMatch(str(0), "^DISTRIBUTOR2$") Then
                    txtDistributor2.Text = str(1)
                ElseIf Regex.IsMatch(str(0), "^DSP_VER$") Then
                    txtDSP.Text = str(1)
                End If
            Next idx
            ' The title shows the file only after every line has been applied without an
            ' exception.
            TITLE_FILE_NAME = " [" & filePath & "]"
            SetTitleBar()
        Catch ex As System.Exception
            ' The VB Err object holds the description of the exception just caught.
            MessageBox.Show(Err.Description, "ERROR")
        End Try
    End Sub

    ''' <summary>
    ''' The first write creates or overwrites the file. Every later section is appended as its own
    ''' line, in the order the open handler expects, with SETTINGS before SETTINGS22.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Dim iniPath As String
        Dim enc As Encoding = Encoding.GetEncoding("shift_jis")
        Dim strSer As String

        GetSelectedModelType()

        Dim filePath As String
        filePath = ""
        If rdoModelS70.Checked = True Then
            filePath = SelectSaveFile("S70 files(*.S70)|*.S70")
        ElseIf rdoModelS71.Checked = True Then
            filePath = SelectSaveFile("S71 files(*.S71)|*.S71")
        ElseIf rdoModelS72.Checked = True Then
            filePath = SelectSaveFile("S72 files(*.S72)|*.S72")
        ElseIf rdoModelBU70D.Checked = True Then
            filePath = SelectSaveFile("BU70D files(*.B70)|*.B70")
        ElseIf rdoModelBU71D.Checked = True Then
            filePath = SelectSaveFile("BU71D files(*.B71)|*.B71")
        ElseIf rdoModelM60.Checked = True Then
            filePath = SelectSaveFile("M60 files(*.M60)|*.M60")
        ElseIf rdoModelM61.Checked = True Then
            filePath = SelectSaveFile("M61 files(*.M61)|*.M61")
        ElseIf rdoModelM62.Checked = True Then
            filePath = SelectSaveFile("M62 files(*.M62)|*.M62")
        ElseIf rdoModelM80.Checked = True Then
            filePath = SelectSaveFile("M80 files(*.M80)|*.M80")
        ElseIf rdoModelBU60D.Checked = True Then
            filePath = SelectSaveFile("BU60D files(*.B60)|*.B60")
        ElseIf rdoModelBU61D.Checked = True Then
            filePath = SelectSaveFile("BU61D files(*.B61)|*.B61")
        ElseIf rdoModelS70E.Checked = True Then
            filePath = SelectSaveFile("S70E files(*.S70E)|*.S70E")
        ElseIf rdoModelS71E.Checked = True Then
            filePath = SelectSaveFile("S71E files(*.S71E)|*.S71E")
        ElseIf rdoModelBU70DE.Checked = True Then
            filePath = SelectSaveFile("BU70DE files(*.B70E)|*.B70E")
        ElseIf rdoModelBU71DE.Checked = True Then
            filePath = SelectSaveFile("BU71DE files(*.B71E)|*.B71E")
        ElseIf rdoModelM60E.Checked = True Then
            filePath = SelectSaveFile("M60E files(*.M60E)|*.M60E")
        ElseIf rdoModelM61E.Checked = True Then
            filePath = SelectSaveFile("M61E files(*.M61E)|*.M61E")
        ElseIf rdoModelBU60DE.Checked = True Then
            filePath = SelectSaveFile("BU60DE files(*.B60E)|*.B60E")
        ElseIf rdoModelBU61DE.Checked = True Then
            filePath = SelectSaveFile("BU61DE files(*.B61E)|*.B61E")
        End If

        ' The path is only non-empty if some model button was checked, so the START chain below
        ' always writes a line.
        If String.IsNullOrEmpty(filePath) Then Return

        iniPath = filePath

        If rdoModelS70.Checked = True Then
            File.WriteAllText(iniPath, "START:S70" & vbCrLf, enc)
        ElseIf rdoModelS71.Checked = True Then
            File.WriteAllText(iniPath, "START:S71" & vbCrLf, enc)
        ElseIf rdoModelS72.Checked = True Then
            File.WriteAllText(iniPath, "START:S72" & vbCrLf, enc)
        ElseIf rdoModelBU70D.Checked = True Then
            File.WriteAllText(iniPath, "START:BU70D" & vbCrLf, enc)
        ElseIf rdoModelBU71D.Checked = True Then
            File.WriteAllText(iniPath, "START:BU71D" & vbCrLf, enc)
        ElseIf rdoModelM60.Checked = True Then
            File.WriteAllText(iniPath, "START:M60" & vbCrLf, enc)
        ElseIf rdoModelM61.Checked = True Then
            File.WriteAllText(iniPath, "START:M61" & vbCrLf, enc)
        ElseIf rdoModelM62.Checked = True Then
            File.WriteAllText(iniPath, "START:M62" & vbCrLf, enc)
        ElseIf rdoModelM80.Checked = True Then
            File.WriteAllText(iniPath, "START:M80" & vbCrLf, enc)
        ElseIf rdoModelBU60D.Checked = True Then
            File.WriteAllText(iniPath, "START:BU60D" & vbCrLf, enc)
        ElseIf rdoModelBU61D.Checked = True Then
            File.WriteAllText(iniPath, "START:BU61D" & vbCrLf, enc)
        ElseIf rdoModelS70E.Checked = True Then
            File.WriteAllText(iniPath, "START:S70E" & vbCrLf, enc)
        ElseIf rdoModelS71E.Checked = True Then
            File.WriteAllText(iniPath, "START:S71E" & vbCrLf, enc)
        ElseIf rdoModelBU70DE.Checked = True Then
            File.WriteAllText(iniPath, "START:BU70DE" & vbCrLf, enc)
        ElseIf rdoModelBU71DE.Checked = True Then
            File.WriteAllText(iniPath, "START:BU71DE" & vbCrLf, enc)
        ElseIf rdoModelM60E.Checked = True Then
            File.WriteAllText(iniPath, "START:M60E" & vbCrLf, enc)
        ElseIf rdoModelM61E.Checked = True Then
            File.WriteAllText(iniPath, "START:M61E" & vbCrLf, enc)
        ElseIf rdoModelBU60DE.Checked = True Then
            File.WriteAllText(iniPath, "START:BU60DE" & vbCrLf, enc)
        ElseIf rdoModelBU61DE.Checked = True Then
            File.WriteAllText(iniPath, "START:BU61DE" & vbCrLf, enc)
        End If

        File.AppendAllText(iniPath, "SETTINGS:" & MakeSettings() & vbCrLf, enc)
        ' SETTINGS22 is written as currently stored, not rebuilt from controls as SETTINGS is.
        File.AppendAllText(iniPath, "SETTINGS22:" & strSys22 & vbCrLf, enc)
        File.AppendAllText(iniPath, "DIS_RESET:" & MakeSettingsDisReset() & vbCrLf, enc)
        File.AppendAllText(iniPath, "DIS_ENTSET:" & MakeSettingsDisEntSet() & vbCrLf, enc)
        File.AppendAllText(iniPath, "APPEAR_RPT_CH:" & MakeAppearRptCh() & vbCrLf, enc)
        File.AppendAllText(iniPath, "HIDE_SETMODE:" & MakeHideSetmode() & vbCrLf, enc)
        For idx As Integer = 0 To 3
            ' The opening texts are converted to hex and kept in strOpen as they are written.
            strOpen(idx) = MakeCharacters2hex(txtOpen(idx).Text)
            File.AppendAllText(iniPath, "OPENING" & idx & ":" & strOpen(idx) & vbCrLf, enc)
        Next
        For idx As Integer = 0 To 3
            File.AppendAllText(iniPath, "SMS" & idx & ":" & MakeSMS(idx) & vbCrLf, enc)
        Next
        ' If selectedCat matches no category, c stays 0 and no channel lines are written. The "00"
        ' format produces keys such as CH01, which the open pattern accepts.
        Dim c As Integer
        If selectedCat = CAT_467N Then
            c = CH_467N_MAX
        ElseIf selectedCat = CAT_467E Then
            c = CH_467E_MAX
        ElseIf selectedCat = CAT_351N Then
            c = CH_351N_MAX
        ElseIf selectedCat = CAT_351E Then
            c = CH_351E_MAX
        End If
        For idx2 As Integer = 1 To c
            File.AppendAllText(iniPath, "CH" & Format(idx2, "00") & ":" & MakeCh(idx2) & vbCrLf, enc)
        Next
        For idx As Integer = 1 To 210
            ' CStr turns an empty cell into "" before the text is encoded.
            strID(idx) = MakeCharacters2hex(CStr(IdGrid.Item(0, idx - 1).Value))
            File.AppendAllText(iniPath, "ID" & Format(idx, "000") & ":" & strID(idx) & vbCrLf, enc)
        Next
        If chkMasterPIN.Checked Then
            strSer = "1"
        Else
            strSer = "0"
        End If
        ' Writes the flag, the four-digit master index and the limit index, in the layout the open
        ' handler reads back.
        File.AppendAllText(iniPath, "PINM:" & strSer & Format(cmbMasterPIN.SelectedIndex, "0000") & cmbMasterPINlimit.SelectedIndex & vbCrLf, enc)
        If chkSetmodePIN.Checked Then
            strSer = "1"
        Else
            strSer = "0"
        End If
        File.AppendAllText(iniPath, "PINS:" & strSer & Format(cmbSetmodePIN.SelectedIndex, "0000") & vbCrLf, enc)
        ' The SCRSP line is written only when the option is visible and enabled. Checked with its
        ' group shown, it is written as 2+3+2+2 digits plus the name hex cut to 16 characters,
        ' giving 25 characters.
        If chkScrSp.Visible AndAlso chkScrSp.Enabled Then
            If (chkScrSp.Checked = True) AndAlso (grpScrSp.Visible = True) Then
                'Specific Screen - Operation Type
                'Specific Screen - Group
                'Specific Screen - Code
                'Specific Screen - Visible
                'Specific Screen - Name
                strSer = Format((cmbScrSpType.SelectedIndex + 16), "00") _
                & Format((cmbScrSpGrp.SelectedIndex + 1), "000") _
                & Format((cmbScrSpCode.SelectedIndex + 1), "00") _
                & Format(cmbScrSpVisible.SelectedIndex, "00") _
                & Mid(MakeCharacters2hex(txtScrSpName.Text), 1, 16)
            Else
                ' This short value fails the load pattern on purpose, so reopening the file leaves
                ' the option unchecked.
                strSer = "0000000"
            End If
            File.AppendAllText(iniPath, "SCRSP:" & strSer & vbCrLf, enc)
        End If
        ' Each optional field is saved only while its textbox is visible. Loading a file without
        ' these keys leaves the textboxes as they were.
        If txtCSM.Visible Then
            File.AppendAllText(iniPath, "CSM:" & txtCSM.Text & vbCrLf, enc)
        End If
        If txtSER.Visible Then
            File.AppendAllText(iniPath, "SER:" & txtSER.Text & vbCrLf, enc)
        End If
        If txtVer.Visible Then
            File.AppendAllText(iniPath, "VER:" & txtVer.Text & vbCrLf, enc)
        End If
        If txtReceiptNo.Visible Then
            File.AppendAllText(iniPath, "RECEIPT_NO:" & txtReceiptNo.Text & vbCrLf, enc)
        End If
        If txtDSP.Visible Then
            File.AppendAllText(iniPath, "DSP_VER:" & txtDSP.Text & vbCrLf, enc)
        End If
        If txtDistributor2.Visible Then
            File.AppendAllText(iniPath, "DISTRIBUTOR2:" & txtDistributor2.Text & vbCrLf, enc)
        End If
        ' This end marker matches no key when the file is read, so it is ignored on load.
        File.AppendAllText(iniPath, "END:" & vbCrLf, enc)
        TITLE_FILE_NAME = " [" & filePath & "]"
        SetTitleBar()
    End Sub

    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As TabControlCancelEventArgs) Handles TabControl1.Selecting
        ' Taking focus first makes the control being edited lose focus before the tab page
        ' changes.
        TabControl1.Focus()
    End Sub


    Private Sub cmbCom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCom.SelectedIndexChanged
        SerialIO.COMM = CStr(cmbCom.SelectedItem)
    End Sub

    Private Sub bt00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt00.Click
        Call MakeHideSetmode()
    End Sub

    Private Sub txt1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt1.KeyDown
        If e.KeyCode = Keys.Enter Then
        End If
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        ' Shows the form modally and blocks until it is closed.
        My.Forms.Model.ShowDialog()
    End Sub

End Class
