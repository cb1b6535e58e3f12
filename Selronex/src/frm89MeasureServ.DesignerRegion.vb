Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class frm89MeasureServ
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region
End Class
