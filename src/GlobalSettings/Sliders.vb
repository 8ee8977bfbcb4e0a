Imports System.Xml.Serialization

Namespace GlobalSettings
''' <summary>
''' Sliders are the baselevel of the Procesattributes and cogeneratioonal practice schematism
''' </summary>
''' <remarks>The order in wich Sliders are stored in the SliderList is irrelevant,
''' Sliders are only created and displayed in the raiting Screen amd only if capability Levels
''' are compared for Maturity mode.
''' Type of ArrayList is chosen bcause PArray creates too much informaiton and Collection
''' is not Serializable
''' </remarks>
<CLSCompliant(True)> _
Public Class Sliders
    ''' <summary>
    ''' Items are written as Slider elements, and XmlSerializer cannot write an entry of another
    ''' type. Their order carries no meaning.
    ''' </summary>
    Private slsSlider As ArrayList

    <XmlElement(Type:=GetType(Slider))> _
    Property Slider() As ArrayList
        Get
            Return slsSlider
        End Get
        Set(ByVal Value As ArrayList)
            slsSlider = Value
        End Set
    End Property
End Class
End Namespace
