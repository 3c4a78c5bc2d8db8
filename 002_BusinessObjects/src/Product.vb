''' <summary>
''' Plain data holder with no logic: every member is an auto-implemented property, so a new Product
''' has Nothing for strings, arrays and nested objects, 0 for numbers and False for Booleans until a
''' caller sets them.
''' </summary>
Public Class Product
    Public Property ID As Integer
    Public Property Name As String
    Public Property Slug As String
    Public Property Permalink As String
    ''' <summary>
    ''' Dates are kept as raw text, each paired with a _GMT twin; nothing here parses them or
    ''' converts time zones, so callers must do so.
    ''' </summary>
    Public Property Date_Created As String
    Public Property Date_Created_GMT As String
    Public Property Date_Modified As String
    Public Property Date_Modified_GMT As String
    Public Property Type As String
    Public Property Status As String
    Public Property Featured As Boolean
    Public Property Catalog_Visibility As String
    Public Property Description As String
    Public Property Short_Description As String
    Public Property Sku As String
    ''' <summary>
    ''' Prices are strings, not Decimal, so the text is kept exactly as given; parse before
    ''' arithmetic, e.g. "19.99" must become a number before it is compared with Sale_Price.
    ''' </summary>
    Public Property Price As String
    Public Property Regular_Price As String
    Public Property Sale_Price As String
    Public Property Date_On_Sale_From As String
    Public Property Date_On_Sale_From_GMT As String
    Public Property Date_On_Sale_To As String
    Public Property Date_On_Sale_To_GMT As String
    Public Property On_Sale As Boolean
    Public Property Purchasable As Boolean
    Public Property Total_Sales As Decimal
    Public Property [Virtual] As Boolean
    Public Property Downloadable As Boolean
    ''' <summary>
    ''' The empty parentheses after the name are an empty parameter list; the property's type is a
    ''' String array, Nothing until assigned.
    ''' </summary>
    Public Property Downloads() As String()
    Public Property Download_Limit As Integer
    Public Property Download_Expiry As Integer
    Public Property External_URL As String
    Public Property Button_Text As String
    Public Property Tax_Status As String
    Public Property Tax_Class As String
    Public Property Manage_Stock As Boolean
    ''' <summary>
    ''' Nullable so that no value (Nothing) stays distinct from a real quantity of 0;
    ''' Low_Stock_Amount follows the same rule.
    ''' </summary>
    Public Property Stock_Quantity As Nullable(Of Decimal)
    Public Property Backorders As String
    Public Property Backorders_Allowed As Boolean
    Public Property Backordered As Boolean
    Public Property Low_Stock_Amount As Nullable(Of Decimal)
    Public Property Sold_Individually As Boolean
    Public Property Weight As String
    ''' <summary>
    ''' Nested object that stays Nothing unless assigned, so check it before reading Length, Width
    ''' or Height.
    ''' </summary>
    Public Property Dimensions As ProductDimensions
    Public Property Shipping_Required As Boolean
    Public Property Shipping_Taxable As Boolean
    Public Property Shipping_Class As String
    Public Property Shipping_Class_ID As Integer
    Public Property Reviews_Allowed As Boolean
    Public Property Average_Rating As Decimal
    Public Property Rating_Count As Integer
    Public Property Upsell_IDs() As Integer()
    Public Property Cross_Sell_IDs() As Integer()
    Public Property Parent_ID As Integer
    Public Property Purchase_Note As String
    Public Property Categories() As ProductCategories()
    Public Property Tags() As ProductTags()
    Public Property Images() As ProductImages()
    Public Property Attributes() As ProductAttributes()
    Public Property Default_Attributes() As String()
    Public Property Variations() As Integer()
    Public Property Grouped_Products() As String()
    Public Property Menu_Order As Integer
    Public Property Price_HTMl As String
    Public Property Related_IDs() As Integer()
    Public Property Meta_Data() As MetaData()
    Public Property Stock_Status As String
    Public Property _Links As ProductLinks
End Class

''' <summary>
''' Each dimension is text, like Product.Weight, so no unit or numeric format is enforced.
''' </summary>
Public Class ProductDimensions
    Public Property Length As String
    Public Property Width As String
    Public Property Height As String
End Class

''' <summary>
''' One entry of Product.Categories, giving the category's ID with its Name and Slug.
''' </summary>
Public Class ProductCategories
    Public Property ID As Integer
    Public Property Name As String
    Public Property Slug As String
End Class
