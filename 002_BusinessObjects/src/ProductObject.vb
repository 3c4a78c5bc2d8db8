''' <summary>
''' Describes products as data-only classes with auto-implemented properties and no behavior.
''' ProductVariation is the composite: it holds a ProductImages, an array of
''' ProductVariationAttributes, MetaData, dimensions, and a ProductLinks whose Self and Collection
''' arrays reuse SubLinks. ProductAttributes carries an Options array, while
''' ProductVariationAttributes carries a single _Option string. Dates stay as text in local and GMT
''' pairs, prices and stock are Decimal, and unset references are Nothing.
''' </summary>
Public Class ProductAttributes
    Public Property ID As Integer
    Public Property Name As String
    Public Property Position As Integer
    Public Property Visible As Boolean
    Public Property Variation As Boolean
    Public Property Options As String()
End Class
Public Class ProductTags
    Public Property ID As Integer
    Public Property Name As String
    Public Property Slug As String
End Class
Public Class ProductImages
    Public Property ID As Integer
    Public Property Date_Created As String
    Public Property Date_Created_GMT As String
    Public Property Date_Modified As String
    Public Property Date_Modified_GMT As String
    Public Property Src As String
    Public Property Name As String
    Public Property Alt As String
End Class
Public Class ProductLinks
    Public Property Self As SubLinks()
    Public Property Collection As SubLinks()
End Class
Public Class ProductVariation
    Public Property ID As Integer
    Public Property Date_Created As String
    Public Property Date_Created_GMT As String
    Public Property Date_Modified As String
    Public Property Date_Modified_GMT As String
    Public Property Description As String
    Public Property Permalink As String
    Public Property Sku As String
    ''' <summary>
    ''' Price, Regular_Price and Sale_Price are independent Decimals. Nothing derives Price or
    ''' On_Sale from the others or from the sale date window, so a caller must keep them consistent.
    ''' </summary>
    Public Property Price As Decimal
    Public Property Regular_Price As Decimal
    Public Property Sale_Price As Decimal
    Public Property Date_On_Sale_From As String
    Public Property Date_On_Sale_From_GMT As String
    Public Property Date_On_Sale_To As String
    Public Property Date_On_Sale_To_GMT As String
    Public Property On_Sale As Boolean
    Public Property Status As String
    Public Property Purchasable As Boolean
    Public Property Virtual As Boolean
    Public Property Downloadable As Boolean
    Public Property Downloads As String()
    Public Property Download_Limit As Integer
    Public Property Download_Expiry As Integer
    Public Property Tax_Status As String
    Public Property Tax_Class As String
    Public Property Manage_Stock As Boolean
    ''' <summary>
    ''' Because Stock_Quantity is Decimal, fractional quantities pass through unchanged.
    ''' Manage_Stock is a separate flag that the class never consults.
    ''' </summary>
    Public Property Stock_Quantity As Decimal
    Public Property Stock_Status As String
    Public Property Backorders As String
    Public Property Backorders_Allowed As Boolean
    Public Property Backordered As Boolean
    Public Property Weight As String
    Public Property Dimensions As ProductDimensions
    Public Property Shipping_Class As String
    Public Property Shipping_Class_ID As Integer
    Public Property Image As ProductImages
    Public Property Attributes As ProductVariationAttributes()
    Public Property Menu_Order As Integer
    Public Property Meta_Data As MetaData()
    Public Property _Links As ProductLinks
End Class
Public Class ProductVariationAttributes
    Public Property ID As Integer
    Public Property Name As String
    ''' <summary>
    ''' Option is a reserved word in Visual Basic, so a property named just Option would need
    ''' brackets.
    ''' </summary>
    Public Property _Option As String
End Class
