' Strongly typed wrapper for an embedded report layout. The resource name properties point the
' report engine at the layout built into the assembly, and the read-only section properties expose
' its seven sections by position. The setters of the overridden properties ignore their values, so
' the resource cannot be redirected at run time.
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ComponentModel

Public Class crLbl
    Inherits ReportClass

    Public Overrides Property ResourceName() As String
        Get
            ' The short name of the embedded layout; the full manifest name, with its namespace
            ' prefix, comes from FullResourceName.
            Return "crLbl.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            ' Always True; assigning a value has no effect.
            Return True
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "PostCardLeadScraper.crLbl.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

'Section1
<Browsable(False), _
 DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
    Get
        ' Hidden from the property grid and not serialized by the designer; each section property
        ' indexes Sections by its zero-based order in the layout, so Section1 is index 0.
        Return Me.ReportDefinition.Sections(0)
    End Get
End Property

'Section2
<Browsable(False), _
 DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
    Get
        Return Me.ReportDefinition.Sections(1)
    End Get
End Property

'Section3
<Browsable(False), _
 DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
    Get
        Return Me.ReportDefinition.Sections(2)
    End Get
End Property

'DetailSection1
<Browsable(False), _
 DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property DetailSection1() As CrystalDecisions.CrystalReports.Engine.Section
    Get
        ' The two detail sections sit between the three leading sections and the last two, at
        ' indexes 3 and 4; reordering sections in the layout shifts every index here.
        Return Me.ReportDefinition.Sections(3)
    End Get
End Property

'DetailSection2
<Browsable(False), _
 DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property DetailSection2() As CrystalDecisions.CrystalReports.Engine.Section
    Get
        Return Me.ReportDefinition.Sections(4)
    End Get
End Property

'Section4
<Browsable(False), _
 DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
    Get
        Return Me.ReportDefinition.Sections(5)
    End Get
End Property

'Section5
<Browsable(False), _
 DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
    Get
        Return Me.ReportDefinition.Sections(6)
    End Get
End Property


End Class
