Imports VB = Microsoft.VisualBasic
Imports System.Diagnostics.FileVersionInfo
Imports System.Collections.Concurrent
Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form


End Class
