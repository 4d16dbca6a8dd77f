Option Strict Off
Option Explicit On

''' <summary>
''' Nothing here assigns these fields, so each starts at 0, False or Nothing until set elsewhere.
''' </summary>
Partial Module mInitial
	'Initialisation module for common mouse variables etc.
	'Global Object: Mirror Mouse symbol for MDI-forms
	Public MouseSymbol As Mouse
	
	'Min and max number of simultaneous screen zoom windows
	Public InitiateZoomWindows As Integer
	Public MaxZoomWindows As Integer
	
	'Object Settings
	
	'string variables
	Public MinTitleZoomwindow As String
	Public ZoomFactor As Integer
	Public TitleLeftMargin As Integer
	Public TitleTopMargin As Integer
	Public PolarFormat As Integer
	Public Inverted As Boolean
	Public AllowResize As Boolean
	Public Zoomed As Boolean
	Public ShowProfileName As Boolean
	Public DefaultInstrument As String
	
	Public ClipSegmentLines As Boolean
	'UPGRADE_NOTE: DefLng statement was removed. Variables were explicitly declared as type Integer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
	Public HWndLate As Integer
	
	
	
End Module
