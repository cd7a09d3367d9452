' Exposes binary resources embedded in the assembly as byte arrays. The ResourceManager property
' creates one manager the first time it is read, and every accessor reuses that manager. Each
' accessor looks up its own key under the culture stored in Culture and casts the result to
' Byte(). Set Culture before reading for it to affect a lookup; while it is Nothing, the manager
' uses the current thread's UI culture.
Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        ''' <summary>
        ''' Cached manager. It stays Nothing until the ResourceManager property is first read.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager
        
        ''' <summary>
        ''' Culture passed to every lookup. Nothing means each lookup follows the thread's
        ''' CurrentUICulture.
        ''' </summary>
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' Lazy creation: only the first read builds the manager, and later reads return
                ' the same instance.
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    ' The base name must match the embedded resources file in this module's
                    ' assembly. Otherwise lookups throw MissingManifestResourceException.
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Ixrefen.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                ' Every byte-array accessor below goes through this property, so none of them
                ' needs to create the manager itself.
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                ' Has no default and returns Nothing until a value is assigned.
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                ' Changes only lookups made after this assignment; the thread's own culture is
                ' left as it is.
                resourceCulture = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each accessor builds a new lookup on every read, so callers that need the bytes
        ''' repeatedly should keep the returned array.
        ''' </summary>
        Friend ReadOnly Property nc01() As Byte()
            Get
                ' GetObject returns Nothing when the key is absent, and CType passes Nothing
                ' through unchanged.
                Dim obj As Object =  CType(ResourceManager.GetObject("nc01", resourceCulture),Object)
                ' Throws InvalidCastException if the stored resource is not a byte array.
                Return CType(obj,Byte())
            End Get
        End Property
        
        ''' <summary>
        ''' Same lookup and cast as nc01, differing only in the key string.
        ''' </summary>
        Friend ReadOnly Property nc02() As Byte()
            Get
                Dim obj As Object =  CType(ResourceManager.GetObject("nc02", resourceCulture),Object)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property nc03() As Byte()
            Get
                Dim obj As Object =  CType(ResourceManager.GetObject("nc03", resourceCulture),Object)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property nc04() As Byte()
            Get
                Dim obj As Object =  CType(ResourceManager.GetObject("nc04", resourceCulture),Object)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property nc05() As Byte()
            Get
                Dim obj As Object =  CType(ResourceManager.GetObject("nc05", resourceCulture),Object)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property nc06() As Byte()
            Get
                Dim obj As Object =  CType(ResourceManager.GetObject("nc06", resourceCulture),Object)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property nc07() As Byte()
            Get
                Dim obj As Object =  CType(ResourceManager.GetObject("nc07", resourceCulture),Object)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property nc08() As Byte()
            Get
                Dim obj As Object =  CType(ResourceManager.GetObject("nc08", resourceCulture),Object)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property nc09() As Byte()
            Get
                Dim obj As Object =  CType(ResourceManager.GetObject("nc09", resourceCulture),Object)
                Return CType(obj,Byte())
            End Get
        End Property
        
        ''' <summary>
        ''' Same pattern again; the key string must equal the resource name exactly.
        ''' </summary>
        Friend ReadOnly Property nc10() As Byte()
            Get
                Dim obj As Object =  CType(ResourceManager.GetObject("nc10", resourceCulture),Object)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property schrift1() As Byte()
            Get
                ' Same lookup as the accessors above, keyed by "schrift1"; a missing entry yields
                ' Nothing here.
                Dim obj As Object =  CType(ResourceManager.GetObject("schrift1", resourceCulture),Object)
                Return CType(obj,Byte())
            End Get
        End Property
    End Module
End Namespace
