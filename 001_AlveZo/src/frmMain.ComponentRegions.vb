Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Components not reference by machine"

#Region "Components not reference in windows"

#Region "Start Pool Controllers"

#End Region

#Region "Stop Pool Controllers"
#End Region

#Region "Add External Web Services"

#End Region

#End Region

#End Region 'Components not reference by machine

#Region "Components reference in Workspace"

#End Region 'Components reference in Workspace

#Region "Components reference by Readers"

#Region "Readers"

#End Region 'Readers

#Region "Read Setting"

#End Region 'Read Setting

#Region "Read Operation"

#End Region 'Read Operation

#End Region 'Components reference by Readers

#Region "Components reference by Controller"

#Region "Components reference by Departments"

#End Region 'Components reference by Departments

#Region "Components reference by Workgroups"

#End Region 'Components reference by Workgroups

#End Region 'Components reference by Controller

#Region "Components reference by Portal"

#End Region 'Components reference by Portal


End Class
