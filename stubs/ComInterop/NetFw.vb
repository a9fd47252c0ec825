' Stand-in for the COM type library NetFwTypeLib (Windows Firewall): the interfaces and enum members
' FinalizarInstalacao.Rede.vb uses. Nothing here implements a firewall: the code gets its objects from
' COM activation of HNetCfg.FwPolicy2 / HNetCfg.FWRule, which only Windows provides.
Namespace NetFwTypeLib

    Public Enum NET_FW_RULE_DIRECTION_
        NET_FW_RULE_DIR_IN = 1
    End Enum

    Public Enum NET_FW_ACTION_
        NET_FW_ACTION_ALLOW = 1
    End Enum

    Public Interface INetFwRule
        Property Name As String
        Property Description As String
        Property ApplicationName As String
        Property Protocol As Integer
        Property LocalPorts As String
        Property Direction As NET_FW_RULE_DIRECTION_
        Property Action As NET_FW_ACTION_
        Property Enabled As Boolean
        Property InterfaceTypes As String
    End Interface

    Public Interface INetFwRules
        Inherits IEnumerable
        Sub Add(rule As INetFwRule)
    End Interface

    Public Interface INetFwPolicy2
        ReadOnly Property Rules As INetFwRules
    End Interface

End Namespace
