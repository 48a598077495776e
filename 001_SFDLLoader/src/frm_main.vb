Imports SFDL.Core
Imports System.Security
Imports SFDL.LegacyFile
Imports SFDL.Crypto
Imports SFDL.Logging
Imports SFDL.LoaderExtensions
Imports SFDL.FTP
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports Microsoft.WindowsAPICodePack.Taskbar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_main
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are declared WithEvents so that Handles clauses can bind to them. Renaming
    ''' or removing one means changing every Handles clause that names it, or those handlers
    ''' stop being wired.
    ''' </summary>
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EinstellungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OFD_SFDL As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlleFertigenDownloadsEntfernenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlleDownloadsEntfernenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PluginManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AllesMakierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllesDeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents CMS_Notify As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MaximierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ÜberSFDLNET2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Renderers, image lists and columns are referenced by the list views' settings. Removing
    ''' one here without updating those settings breaks the designer-generated setup.
    ''' </summary>
    Friend WithEvents OLV_Tasks_Image_render As BrightIdeasSoftware.ImageRenderer
    Friend WithEvents OLV_Task_Image_List As System.Windows.Forms.ImageList
    Friend WithEvents SFDLNET2AlsAdministratorAusführenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EinstellungenZurücksetztenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' DoWork of a BackgroundWorker runs on a pool thread. Controls of this form may only be
    ''' updated from ProgressChanged or RunWorkerCompleted, or through Invoke.
    ''' </summary>
    Friend WithEvents bgw_update_checker As System.ComponentModel.BackgroundWorker
    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents BarRenderer As BrightIdeasSoftware.BarRenderer
    Friend WithEvents ImageListOLV As System.Windows.Forms.ImageList
    Friend WithEvents tbl_start_download As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbl_stop_download As System.Windows.Forms.ToolStripButton
    Friend WithEvents MainStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tss_status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tss_progressbar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents Spacer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tss_currentspeed As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tss_time_remaining As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents OLV_Groups_Image_List As System.Windows.Forms.ImageList
    Friend WithEvents CMS_OLV_Download As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AllePaketeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllePaketeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMS_SFDLDateiSchließenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CMS_AlleDateienImDiesemPaketMakierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMS_AlleDateienImDiesemPaketDemakierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SFDLLoaderSchließenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PCHerunterfahrenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss_serverinfo As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CMS_BeinhaltendenOrdnerÖfnnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainPanel As System.Windows.Forms.Panel
    Friend WithEvents olvc_groupsort As BrightIdeasSoftware.OLVColumn
    Friend WithEvents SFDLDateiSchließenToolStripMenuItem_overview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmd_instantvideo As System.Windows.Forms.ToolStripButton
    Friend WithEvents MainTableLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OLV_Task_List As BrightIdeasSoftware.ObjectListView
    Friend WithEvents olv_progress As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olv_taskname As BrightIdeasSoftware.OLVColumn
    Friend WithEvents OLV_Download_Items As BrightIdeasSoftware.FastObjectListView
    Friend WithEvents olvc_filename As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvc_filesize As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvc_progress As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvc_status As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvc_speed As BrightIdeasSoftware.OLVColumn

    ''' <summary>
    ''' SyncLock on Nothing throws an ArgumentNullException, so both lock objects must be
    ''' assigned before any code locks on them. Declaring them is not enough.
    ''' </summary>
    Private _obj_lock_Task As Object
    Private _obj_lock_init As Object


    Private _tools As Tools
    ''' <summary>
    ''' Taskbar progress through the Code Pack works only where the platform supports the
    ''' taskbar API, so calls through this manager must allow for that.
    ''' </summary>
    Private _taskbar_manager As TaskbarManager

    Private _thread_handler As ThreadHandler

    'True, wenn die Applikation nach dem Download geschlossen werden soll
    Private _post_dl_exit_app As Boolean
    'True, wenn der PC nach dem Download heruntergefahren werden soll
    Private _post_dl_shutdown_computer As Boolean

    'True, wenn das Entpacken abgeschlossen ist
    Private _unrar_complete As Boolean
    'True, wenn gerade entpackt wird
    Private _unrar_active As Boolean

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose always runs, even if disposing the
        ' components container throws. Without it, the form's own handle and controls would
        ' stay alive.
        Try
            ' When disposing is False, the call comes from the finalizer, so the managed
            ' components must not be touched. The Nothing check covers a form whose designer
            ' created no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
