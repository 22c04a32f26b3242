' Holds a title and a value as text: setting either property stores the string and copies it into
' its matching label, so the label always shows the last value assigned.
Imports System.ComponentModel

Public Class TotalUCItem

    Public Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    Private _value As String

    ''' <summary>
    ''' Localizable lets the designer keep a separate value for each culture in resources.
    ''' </summary>
    <Localizable(True)>
    Public Property Value() As String
        Get
            Return _value
        End Get
        Set(ByVal value As String)
            _value = value
            KLblValue.Text = _value
        End Set
    End Property

    Private _title As String

    <Localizable(True)>
    Public Property Title() As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            _title = value
            KLblTitle.Text = _title
        End Set
    End Property


End Class
