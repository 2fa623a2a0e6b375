Imports System.Threading
Imports System.IO.Ports
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Menu Commands

    'Main GUI

End Class
