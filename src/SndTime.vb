''' <summary>
''' A movable window that, only while FormXY_SndTime is true, follows a left-button drag and copies
''' its new location into the main form's Ini_SndTimeX and Ini_SndTimeY on every move. Those writes
''' need MainForm, which only the constructor taking F_Persona sets.
''' </summary>
Public Class SndTime
#Region " Windows フォーム デザイナで必要です。 "

	Public Sub New()
		MyBase.New()

		'コンポーネント初期化のため、この呼び出しが必要です。
		Call InitializeComponent()

	End Sub

#End Region

	'ウィンドウ位置指定用
	Public FormXY_SndTime As Boolean = False

	'メインフォーム
	Dim MainForm As F_Persona
	Public Sub New(ByVal fr As F_Persona)
		MyBase.New()

		'この呼び出しは、Windows フォーム デザイナで必要です。
		MainForm = fr
		InitializeComponent()

	End Sub
	''' <summary>
	''' Holds the client point of the left press. MouseMove shifts the form by the cursor's offset
	''' from it, so the grabbed spot stays under the cursor.
	''' </summary>
	Dim mousePoint As Point

	Private Sub SndTime_MouseDown(ByVal sender As Object, _
		ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
		MyBase.MouseDown
		If FormXY_SndTime = True Then
			If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
				mousePoint = New Point(e.X, e.Y)
			End If
		End If
	End Sub
	Private Sub SndTime_MouseMove(ByVal sender As Object, _
		ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
		MyBase.MouseMove
		If FormXY_SndTime = True Then
			If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
				' For example, pressed at (10,5) with the cursor now at (13,5), Left grows by 3.
				Me.Left += (e.X - mousePoint.X)
				Me.Top += (e.Y - mousePoint.Y)
				MainForm.Ini_SndTimeX = Me.Location.X
				MainForm.Ini_SndTimeY = Me.Location.Y
			End If
		End If
	End Sub

	'アクティブにせずに表示
	Public Sub ShowWithoutActive()
		Const SWP_NOSIZE As Integer = &H1
		Const SWP_NOMOVE As Integer = &H2
		Const SWP_NOACTIVATE As Integer = &H10
		Const SWP_SHOWWINDOW As Integer = &H40
		' NOSIZE and NOMOVE make the zero sizes and coordinates ignored. IntPtr.Zero raises the
		' window to the top, and NOACTIVATE leaves focus where it was.
		SetWindowPos(Me.Handle, IntPtr.Zero, 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE Or SWP_NOACTIVATE Or SWP_SHOWWINDOW)
	End Sub
	Private Declare Function SetWindowPos Lib "user32.dll" _
	  (ByVal hWnd As IntPtr, _
	   ByVal hWndInsertAfter As IntPtr, _
	   ByVal x As Integer, _
	   ByVal y As Integer, _
	   ByVal width As Integer, _
	   ByVal height As Integer, _
	   ByVal flags As Integer) As UInteger
End Class
