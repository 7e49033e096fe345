Option Strict On
Option Explicit On

Imports System.Math

Imports C1.Win.FlexChart
Imports C1.Framework

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
End Class
