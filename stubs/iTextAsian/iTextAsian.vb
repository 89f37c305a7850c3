' Stands in for iTextAsian-1.0.dll, iText's resource assembly of CJK cmaps and font properties,
' which Form1_Load looks for beside the exe and hands to BaseFont.AddToResourceSearch.
' iTextSharp.LGPLv2.Core carries those cmaps and properties itself, so BaseFont finds them there
' before it searches this assembly: it holds no resources and no code.
