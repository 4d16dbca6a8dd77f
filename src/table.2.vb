' Partial Windows Forms window class that declares fixed-size arrays of labels, panels, group
' boxes, radio buttons and buttons, together with flags and integer bitmap handles, and a
' constructor and Dispose that set up and release the designer-built components.
Option Strict Off
Option Explicit On
Partial Public Class table
	Inherits System.Windows.Forms.Form

	'Richiesto da Progettazione Windows Form

	Private tSlopeTH(3) As Single
	Public Line1(7) As TypeLine
	Public LineInfo(11) As TypeLabel
	Private Panel2(2) As System.Windows.Forms.Panel
	Public Label1(4) As System.Windows.Forms.Label
	Private Picture2(2) As System.Windows.Forms.Panel
	Private Frm2(2) As System.Windows.Forms.GroupBox
	Private Frame1(2) As System.Windows.Forms.GroupBox
	''' <summary>
	''' VB array bounds are upper bounds, so Label7 has 98 slots (0 to 97); each slot is Nothing
	''' until a control is assigned.
	''' </summary>
	Public Label7(97) As System.Windows.Forms.Label
	Public Label8(22) As System.Windows.Forms.Label
	Public Label9(22) As System.Windows.Forms.Label
	Public Label10(24) As System.Windows.Forms.Label
	Private Label20(2) As System.Windows.Forms.Label
	Private Option3(3) As System.Windows.Forms.RadioButton
	Private Option4(3) As System.Windows.Forms.RadioButton
	Private Option5(3) As System.Windows.Forms.RadioButton
	Public Command1(2) As System.Windows.Forms.Button
	Private FlagOption As Boolean = False
	Private hBitmap0 As Integer = 0, hBitmap1 As Integer = 0, hBitmap2 As Integer = 0, hBitmap3 As Integer = 0, hBitmap5 As Integer = 0, hBitmap6 As Integer = 0
	Private FlagBitmapReady As Boolean = False
	''' <summary>
	''' TabOpened and FlagTabReDraw each hold five Boolean flags, indices 0 to 4, all starting
	''' False.
	''' </summary>
	Private TabOpened(4), FlagTabReDraw(4) As Boolean
	Public LH As Integer = 13
	Public LW As Integer = 50

	Public Sub New()
		InitializeComponent()
	End Sub

	'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The component container is released only on an explicit dispose and when it exists; the
		' base form is disposed in every case.
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

End Class
