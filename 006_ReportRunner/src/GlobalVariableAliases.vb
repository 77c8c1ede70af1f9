' Other names under which the program reads the globals of My.MyApplication (g.X, gsClass.X, pub.X,
' GlobalDataClass.GetGlobalDataClassPtr.X ...): each is My.Application itself, so X is the one field there. frmMain is the code's name for the running edition's main
' window (frmMAINBatch, frmMAINViewer, frmMAINDocumentor or frmMAINMireNiaMaster, whichever My.Application shows):
' its members are looked up on that form when they are called.
Friend Module GlobalVariableAliases
    ''' <summary>
    ''' Each alias here reads My.Application at every access and keeps no copy of its own. A value
    ''' written through one name is seen at once through every other name and through
    ''' GlobalVariables.
    ''' </summary>
    Friend ReadOnly Property g As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    Friend ReadOnly Property gsClass As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    Friend ReadOnly Property pub As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    Friend ReadOnly Property gClsJN_GlobalVariables As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    Friend ReadOnly Property gLicenseDataStructure As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    Friend ReadOnly Property p_gAppData As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    Friend ReadOnly Property gViewerWindowsOptions As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    Friend ReadOnly Property goGlobalOptions As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    Friend ReadOnly Property gSD As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    Friend ReadOnly Property gProgramGlobalSettings As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    Friend ReadOnly Property cXF As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    Friend ReadOnly Property gcI As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    Friend ReadOnly Property gc_oCoreProgramGlobalSettings As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    ''' <summary>
    ''' Method forms of the same alias, for code that calls rather than reads a property. Each call
    ''' gives the same My.Application object as the properties above.
    ''' </summary>
    Friend Function getReportRunnerSession() As My.MyApplication
        Return My.Application
    End Function
    Friend Function jnGetGlobalVariables() As My.MyApplication
        Return My.Application
    End Function
    ''' <summary>
    ''' Typed as Object, so each member called through frmMain is looked up on the form when the
    ''' call runs. MainForm is read at each access, so frmMain follows whichever form the
    ''' application context holds as main at that moment.
    ''' </summary>
    Friend ReadOnly Property frmMain As Object
        Get
            Return My.Application.ApplicationContext.MainForm
        End Get
    End Property
    Friend ReadOnly Property jnGlobals As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    Friend ReadOnly Property gREPORT_RUNNER_ENVIRONMENT_SETTINGS As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    ''' <summary>
    ''' A second name for the same main-form lookup as frmMain, with the same late-bound Object
    ''' type.
    ''' </summary>
    Friend ReadOnly Property FMain As Object
        Get
            Return My.Application.ApplicationContext.MainForm
        End Get
    End Property
End Module

''' <summary>
''' A shared function inside a class lets code written as GlobalDataClass.GetGlobalDataClassPtr().X
''' resolve to the field X on My.Application.
''' </summary>
Friend NotInheritable Class GlobalDataClass
    Friend Shared Function GetGlobalDataClassPtr() As My.MyApplication
        Return My.Application
    End Function
End Class

''' <summary>
''' The same pass-through as GlobalDataClass, under the name that code reaches as
''' EVClass1.GetEVClass().X.
''' </summary>
Friend NotInheritable Class EVClass1
    Friend Shared Function GetEVClass() As My.MyApplication
        Return My.Application
    End Function
End Class
