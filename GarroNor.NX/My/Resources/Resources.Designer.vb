Option Strict On
Option Explicit On

Imports System

' The schedule's own resources: the names 021 uses under Global.GarroNor.NX.My.Resources.
Namespace GarroNor.NX.My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("GarroNor.NX.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property 消しゴム_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("消しゴム_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paste_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("paste_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ボタン背景1png() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ボタン背景1png"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 列幅png() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("列幅png"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
