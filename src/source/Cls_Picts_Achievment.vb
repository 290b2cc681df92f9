Option Explicit On 
Option Strict On
Imports System.Management
Imports System.Drawing
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic

Namespace source
Partial Public Class Cls_Picts_Achievment

#Region ": Public global variables"
    ''' <summary>
    ''' Sub New (Cls_Picts_Achievment.Указатели.vb) fills these arrays.
    ''' </summary>
    Public указательВерсийКлиента() As String
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until assigned; reading Length or an element
    ''' before then throws NullReferenceException.
    ''' </summary>
    Public указательКодов() As String
    ''' <summary>
    ''' As a public array field, any caller can replace it or change its elements.
    ''' </summary>
    Public матрицаУказателей() As String
#End Region


End Class
End Namespace
