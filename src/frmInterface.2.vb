Imports System.Drawing.Text
Imports System.Windows.Forms.VisualStyles

Partial Public Class frmInterface
    Inherits System.Windows.Forms.Form

End Class
