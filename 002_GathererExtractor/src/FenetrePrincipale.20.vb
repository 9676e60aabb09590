' Declares the form's private delegate types, each a distinct parameter shape, visible only inside
' FenetrePrincipale and its other partial parts.
Option Explicit On
Option Strict On
Option Infer Off

Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

#Region "Déclarations de délégués"

    Private Delegate Sub deleg1(ByVal donnee1 As String, ByVal donnee2 As String, ByVal boo As Boolean)
    ''' <summary>
    ''' Takes one Object, so a value of any type, boxed if needed, fits this signature.
    ''' </summary>
    Private Delegate Sub deleg2(ByVal donnee1 As Object)
    Private Delegate Sub deleg3(ByVal donnee1 As Integer, ByVal donnees2 As String)
    Private Delegate Sub deleg4(ByVal donnee1 As Data.DataRow)
    ''' <summary>
    ''' Takes no arguments, for methods needing no data.
    ''' </summary>
    Private Delegate Sub deleg5()
    Private Delegate Sub deleg6(ByVal donnee1 As Boolean)
    Private Delegate Sub deleg7(ByVal donnee1 As Integer)
    Private Delegate Sub deleg8(ByVal donnee1 As Integer, ByVal donnees2 As Data.DataRow)
    Private Delegate Sub deleg9(ByVal donnee1 As Integer, ByVal donnees2 As Integer, ByVal donnees3 As Integer, ByVal donnees4 As Integer)
    Private Delegate Sub deleg10(ByVal donnee1 As Integer, ByVal donnees2 As String, ByVal donnees3 As String, ByVal donnees4 As String)
    Private Delegate Sub deleg11(ByVal donnee1 As Double)
    ''' <summary>
    ''' Differs from deleg13 only in the third parameter, String here and Integer there; both carry
    ''' two String arrays between Integers.
    ''' </summary>
    Private Delegate Sub deleg12(ByVal donnee1 As Integer, ByVal donnee2 As Integer, ByVal donnee3 As String, ByVal donnee4() As String, ByVal donnee5() As String, ByVal donnee6 As Integer)
    Private Delegate Sub deleg13(ByVal donnee1 As Integer, ByVal donnee2 As Integer, ByVal donnee3 As Integer, ByVal donnee4() As String, ByVal donnee5() As String, ByVal donnee6 As Integer)
    ''' <summary>
    ''' Extends deleg8's Integer and DataRow pair with a String array.
    ''' </summary>
    Private Delegate Sub deleg14(ByVal donnee1 As Integer, ByVal donnees2 As Data.DataRow, ByVal donnees3() As String)
#End Region

End Class
