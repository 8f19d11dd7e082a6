' Shows a small always-on-top window that blinks between a red and a black picture while recording
' is flagged on. On load it restores its position from the registry and clamps it inside the
' virtual desktop. Timer1 blinks the window and saves its geometry, as does closing it. Timer2
' polls a text file in the program folder and ends the process once its Recording flag is not ON.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Missing settings fall back to the standard size and to a position centred on the primary
    ''' screen; here the saved size is used only for clamping.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim iTop, iLeft As Integer
		Dim lMaxWidth, lMaxHeight, lMinWidth, lMinHeight As Integer
		Dim iWidth As Integer
		Dim iHeight As Integer

        TopMost = True

        iWidth = AppGetSettingLong("Startup", "Width", APP_STD_WIDTH)
        iHeight = AppGetSettingLong("Startup", "Height", APP_STD_HEIGHT)

        iTop = AppGetSettingLong("Startup", "Top", System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2)
        iLeft = AppGetSettingLong("Startup", "Left", System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2)

        'get the dimensions of the full virtual desktop
        lMinHeight = SystemInformation.VirtualScreen.Top
        lMinWidth = SystemInformation.VirtualScreen.Left
        lMaxWidth = SystemInformation.VirtualScreen.Right
        lMaxHeight = SystemInformation.VirtualScreen.Bottom
        '(the above code works on the assumption that our application will not be
        ' the first monitor a nd that there may be other screens to the left or above
        ' this screen)

        'check that the form isn't too far left/top now that we've
        'restored the size and position information
        If iTop < lMinHeight Then
            iTop = lMinHeight
        End If
        If iLeft < lMinWidth Then
            iLeft = lMinWidth
        End If

        'check that the controls such as close button etc
        'are actually visible (if not we'll make sure that our window
        '_is_ is visible)
        If (iLeft + iWidth) > lMaxWidth Then
            ' Example: the desktop ends at 1920, the width is 132 and the saved Left is 1850, so
            ' 1982 > 1920 and Left becomes 1788. This check runs after the left-edge one, so it
            ' wins when the window is wider than the desktop.
            iLeft = lMaxWidth - iWidth
        End If
        If (iTop + iHeight) > lMaxHeight Then
            iTop = lMaxHeight - iHeight
        End If

        Me.Top = iTop
        Me.Left = iLeft

    End Sub

	''' <summary>
	''' The new picture is shown before the old one is hidden, so one is always visible, and
	''' DoEvents lets each change paint.
	''' </summary>
	Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
		If picRed.Visible = True Then
			System.Windows.Forms.Application.DoEvents()
			picBlack.Visible = True
			System.Windows.Forms.Application.DoEvents()
			picRed.Visible = False
			System.Windows.Forms.Application.DoEvents()
		Else
			System.Windows.Forms.Application.DoEvents()
			picRed.Visible = True
			System.Windows.Forms.Application.DoEvents()
			picBlack.Visible = False
			System.Windows.Forms.Application.DoEvents()
		End If

		' Skipped while minimized, so the minimized placement never overwrites the saved geometry.
		If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
			AppSaveSetting("Startup", "Width", Me.Width)
			AppSaveSetting("Startup", "Height", Me.Height)
			AppSaveSetting("Startup", "Left", Me.Left)
			AppSaveSetting("Startup", "Top", Me.Top)
		End If
	End Sub

	''' <summary>
	''' A missing file or key yields GetIniData's "Not Found" default, which also differs from ON,
	''' so the program ends then too.
	''' </summary>
	Private Sub Timer2_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer2.Tick

		Dim sStatus As String = ""

		'Read from the *.ini file whether we must quit
		GetIniData(My.Application.Info.DirectoryPath & "\RecordingIcon.txt", "Control", "Recording", sStatus)

		If sStatus <> "ON" Then
			End

		End If
	End Sub

	''' <summary>
	''' A registry read failure shows a bilingual message and ends the program.
	''' </summary>
	Function AppGetSettingLong(ByRef p_Section As String, ByRef p_Key As String, Optional ByRef p_Default As String = "") As Integer
		Dim lRtn As Integer


		Dim sData As String

		On Error GoTo Fehlerbehandlung

		sData = GetSetting(APP_REG_NAME, p_Section, p_Key, p_Default)

        On Error GoTo 0

		' Sentinel: if CInt fails under Resume Next, lRtn keeps this value, so p_Default is used;
		' a stored value equal to it also falls back.
		lRtn = 1777777777

		On Error Resume Next

		lRtn = CInt(sData)

		On Error GoTo 0

		If lRtn = 1777777777 Then lRtn = p_Default

		AppGetSettingLong = lRtn

		Exit Function

Fehlerbehandlung:

		MsgBox("Recorder could not read the registry key: 'HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & APP_REG_NAME & "'." & Chr(13) & "Please check permissions for that key. This can be done in REGEDIT." & Chr(13) & Chr(13) & "Der Recorder kann den Registry Schlüssel: 'HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & APP_REG_NAME & "' nicht lesen." & Chr(13) & "Bitte Zugriffsrechte prüfen. Dies kann mit REGEDIT erfolgen.")

		End

	End Function

	''' <summary>
	''' Stores the value as text; on failure it shows the permission message and ends the program,
	''' so callers never see an error.
	''' </summary>
	Sub AppSaveSetting(ByRef p_Section As String, ByRef p_Key As String, ByRef p_Value As Object)
		On Error GoTo Fehlerbehandlung

		SaveSetting(APP_REG_NAME, p_Section, p_Key, CStr(p_Value))

        On Error GoTo 0

		Exit Sub

Fehlerbehandlung:

		MsgBox("Recorder could not write to the registry key: 'HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & APP_REG_NAME & "'." & Chr(13) & "Please check permissions for that key. This can be done in REGEDIT." & Chr(13) & Chr(13) & "Der Recorder kann auf den Registry Schlüssel: 'HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & APP_REG_NAME & "' nicht schreiben." & Chr(13) & "Bitte Zugriffsrechte prüfen. Dies kann mit REGEDIT erfolgen.")

		End
	End Sub

	Private Sub frmMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
			AppSaveSetting("Startup", "Width", Me.Width)
			AppSaveSetting("Startup", "Height", Me.Height)
			AppSaveSetting("Startup", "Left", Me.Left)
			AppSaveSetting("Startup", "Top", Me.Top)
		End If
	End Sub

	''' <summary>
	''' A missing key exits early, leaving sStringVal as the padded buffer that starts with "Not
	''' Found".
	''' </summary>
	Sub GetIniData(ByRef sIniFileName As String, ByRef Section As String, ByRef Key As String, ByRef sStringVal As String)
		Dim lReturnCode As Integer

		sStringVal = Space(100)
		Do

			lReturnCode = GetPrivateProfileString(Section, Key, "Not Found", sStringVal, Len(sStringVal), sIniFileName)
			' A return of buffer size minus one means the value was cut off. Example: a
			' 150-character value returns 99 in 100 spaces, then 150 in 200, and is trimmed to
			' 150.
			If lReturnCode = Len(sStringVal) - 1 Then
				sStringVal = Space(Len(sStringVal) + 100)
			Else
				If VB.Left(sStringVal, 9) = "Not Found" Then
					Exit Sub
				Else
					Exit Do
				End If
			End If
		Loop
		' Trims to the returned count, dropping the terminator and padding.
		sStringVal = VB.Left(sStringVal, lReturnCode)

	End Sub

End Class
