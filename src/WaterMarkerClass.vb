' Holds the settings for a watermark job: source and destination paths, an overwrite flag, the
' watermark bitmap and an alpha value shared by all instances. It also declares an ImageCompleted
' event whose handlers receive a finished image's path.
Imports System.Drawing.Imaging

Public Class WaterMarkerClass
    Private strFromPath As String
    Private strToPath As String
    Private bOverwriteOutput As Boolean
    ''' <summary>
    ''' Shared, so setting Alpha on any instance changes it for every instance.
    ''' </summary>
    Private Shared byteAlpha As Byte
    Private bmpWatermarkImage As Bitmap

    Public Delegate Sub ImageCompletedEventHandler(ByVal strCompletedImagePath As String)

    Public Event ImageCompleted As ImageCompletedEventHandler

    Public Property FromPath() As String
        Get
            Return strFromPath
        End Get
        Set(ByVal value As String)
            strFromPath = value
        End Set
    End Property
    Public Property ToPath() As String
        Get
            Return strToPath
        End Get
        Set(ByVal value As String)
            strToPath = value
        End Set
    End Property

    Public Property OverwriteOutput() As Boolean
        Get
            Return bOverwriteOutput
        End Get
        Set(ByVal value As Boolean)
            bOverwriteOutput = value
        End Set
    End Property

    Public Shared Property Alpha() As Byte
        Get
            Return byteAlpha
        End Get
        Set(ByVal bAlpha As Byte)
            byteAlpha = bAlpha
        End Set
    End Property

    Public Property WatermarkImageBitmap() As Bitmap
        Get
            Return bmpWatermarkImage
        End Get
        Set(ByVal value As Bitmap)
            ' Keeps the caller's Bitmap object itself, so disposing it elsewhere affects this
            ' instance.
            bmpWatermarkImage = value
        End Set
    End Property
End Class
