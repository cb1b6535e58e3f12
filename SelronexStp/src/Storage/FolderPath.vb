Imports System.IO
Imports System.Windows.Forms
Namespace Storage
''' <summary>
''' Folder path
''' </summary>
Public Class FolderPath
    ''' <summary>
    ''' This folder name sits between the company folder and the product folder in every per-user
    ''' path below.
    ''' </summary>
    Private Const _STP As String = "STP"

    ''' <summary>
    ''' startup path(application dir or debug dir)
    ''' </summary>
    Public Shared ReadOnly Property Startup As String
        Get
            ' This is the folder of the running executable, which under a debugger is the build
            ' output folder.
            Return Application.StartupPath
        End Get
    End Property

    ''' <summary>
    ''' user path(parent of my document)
    ''' </summary>
    Public Shared ReadOnly Property User As String
        Get
            ' This is the parent of Documents, usually the user profile folder.
            Return Directory.GetParent(MyDoc).ToString
        End Get
    End Property

    ''' <summary>
    ''' my document path
    ''' </summary>
    Public Shared ReadOnly Property MyDoc As String
        Get
            Return _
              Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        End Get
    End Property

    ''' <summary>
    ''' company path in my document
    ''' </summary>
    Public Shared ReadOnly Property MyDocCompany As String
        Get
            ' CompanyName and ProductName come from the entry assembly's attributes, so changing
            ' them moves every derived folder. These properties only build paths; nothing here
            ' creates the folders.
            Return _
              Path.Combine( _
                MyDoc, Application.CompanyName)
        End Get
    End Property

    ''' <summary>
    ''' STP path in company path in my document
    ''' </summary>
    Public Shared ReadOnly Property MyDocCompanyStp As String
        Get
            Return _
              Path.Combine( _
                MyDocCompany, _STP)
        End Get
    End Property

    ''' <summary>
    ''' product path in company path in my document
    ''' </summary>
    ''' <param name="SubPath">sub path</param>
    ''' <returns>path</returns>
    Public Shared ReadOnly Property MyDocCompanyStpProduct( _
      Optional ByVal SubPath As String = Nothing) As String
        Get
            Dim d As String = String.Empty

            ' Both branches build the product folder; SubPath is appended only when it is not
            ' empty. A rooted SubPath replaces the whole path, as Path.Combine does.
            If (String.IsNullOrEmpty(SubPath)) Then
                d = Path.Combine( _
                    MyDocCompanyStp, Application.ProductName)
            Else
                d = Path.Combine( _
                   MyDocCompanyStp, Application.ProductName)
                d = Path.Combine(d, SubPath)
            End If

            Return d
        End Get
    End Property

    ''' <summary>
    ''' local user's application path 
    ''' </summary>
    Public Shared ReadOnly Property LocalUserAppData As String
        Get
            ' Local data stays on this machine, unlike the roaming folders below, which can follow
            ' the user across machines.
            Return _
              Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
        End Get
    End Property

    ''' <summary>
    ''' local user's application path+company
    ''' </summary>
    Public Shared ReadOnly Property LocalUserAppDataCompany As String
        Get
            Return _
              Path.Combine( _
                LocalUserAppData, Application.CompanyName)
        End Get
    End Property

    ''' <summary>
    ''' local user's application path+company+STP
    ''' </summary>
    Public Shared ReadOnly Property LocalUserAppDataCompanyStp As String
        Get
            Return _
              Path.Combine( _
                LocalUserAppDataCompany, _STP)
        End Get
    End Property

    ''' <summary>
    ''' local user's application path+company+STP+product
    ''' </summary>
    Public Shared ReadOnly Property LocalUserAppDataCompanyStpProduct As String
        Get
            Return _
              Path.Combine( _
                LocalUserAppDataCompanyStp, Application.ProductName)
        End Get
    End Property

    ''' <summary>
    ''' roaming user's application path 
    ''' </summary>
    Public Shared ReadOnly Property RomingUserAppData As String
        Get
            Return _
              Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
        End Get
    End Property

    ''' <summary>
    ''' roaming user's application path+company
    ''' </summary>
    Public Shared ReadOnly Property RomingUserAppDataCompany As String
        Get
            Return _
              Path.Combine( _
                RomingUserAppData, Application.CompanyName)
        End Get
    End Property

    ''' <summary>
    ''' roaming user's application path+company+STP
    ''' </summary>
    Public Shared ReadOnly Property RomingUserAppDataCompanyStp As String
        Get
            Return _
              Path.Combine( _
                RomingUserAppDataCompany, _STP)
        End Get
    End Property

    ''' <summary>
    ''' roaming user's application path+company+STP+product
    ''' </summary>
    Public Shared ReadOnly Property RomingUserAppDataCompanyStpProduct As String
        Get
            Return _
              Path.Combine( _
                RomingUserAppDataCompanyStp, Application.ProductName)
        End Get
    End Property
End Class
End Namespace
