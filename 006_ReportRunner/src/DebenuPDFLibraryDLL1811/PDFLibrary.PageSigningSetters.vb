Imports System.Runtime.InteropServices

Namespace DebenuPDFLibraryDLL1811
Partial Public Class PDFLibrary

#Region "DLL Method Wrappers"

  ''' <summary>
  ''' Passes the outline, target file, page, zoom, destination type, four coordinates and window
  ''' flag straight through in this order. Nothing is checked or converted here, so any range rules
  ''' are the engine's. The box is given as left, top, right and bottom, unlike SetPageBox and
  ''' SetRenderArea, which take a width and height.
  ''' </summary>
  Function SetOutlineRemoteDestination(ByVal OutlineID As Integer,
                                       ByVal FileName As String,
                                       ByVal OpenPage As Integer,
                                       ByVal Zoom As Integer,
                                       ByVal DestType As Integer,
                                       ByVal PntLeft As Double,
                                       ByVal PntTop As Double,
                                       ByVal PntRight As Double,
                                       ByVal PntBottom As Double,
                                       ByVal NewWindow As Integer) As Integer

    ' dll is the only guard in this method. When it is set, the engine's Integer result comes back
    ' unchanged. When it is Nothing, no engine call is made and none of the arguments are read.
    If Not dll Is Nothing Then
      ' instanceID is always the first argument, ahead of the method's own parameters, so the
      ' engine works on the instance this object holds. The other ten values follow in declared
      ' order. All four coordinates are Double, so swapping PntTop and PntRight still compiles and
      ' just describes a different box.
      Return dll.DebenuPDFLibrarySetOutlineRemoteDestination(instanceID,
                                                             OutlineID,
                                                             FileName,
                                                             OpenPage,
                                                             Zoom,
                                                             DestType,
                                                             PntLeft,
                                                             PntTop,
                                                             PntRight,
                                                             PntBottom,
                                                             NewWindow)
    Else
      ' Each wrapper passes its own argument to GetFlag, and here it is 6884. A new wrapper needs
      ' its own number rather than a copy of a neighbour's.
      Return Singletons.IntConstants.GetFlag(6884)
    End If
  End Function

  ''' <summary>
  ''' Passes an outline ID and two style values to the engine. SetItalic and SetBold are Integer,
  ''' not Boolean, so callers pass numbers. What any particular number means is decided by the
  ''' engine, not here.
  ''' </summary>
  Function SetOutlineStyle(ByVal OutlineID As Integer,
                           ByVal SetItalic As Integer,
                           ByVal SetBold As Integer) As Integer

    ' Same guard as every wrapper in this class: a loaded dll means a direct call, and otherwise
    ' the result comes from GetFlag.
    If Not dll Is Nothing Then
      ' The italic value goes before bold. Both are Integer, so swapping them compiles and quietly
      ' changes which style is set.
      Return dll.DebenuPDFLibrarySetOutlineStyle(instanceID,
                                                 OutlineID,
                                                 SetItalic,
                                                 SetBold)
    Else
      ' On this path the outline and style values are ignored. Only GetFlag(6888) is returned.
      Return Singletons.IntConstants.GetFlag(6888)
    End If
  End Function

  ''' <summary>
  ''' Replaces an outline's title with NewTitle. The String is passed as given, with no check here
  ''' for Nothing or an empty value.
  ''' </summary>
  Function SetOutlineTitle(ByVal OutlineID As Integer,
                           ByVal NewTitle As String) As Integer

    If Not dll Is Nothing Then
      ' OutlineID comes before the title, after instanceID.
      Return dll.DebenuPDFLibrarySetOutlineTitle(instanceID,
                                                 OutlineID,
                                                 NewTitle)
    Else
      ' Without dll, the title is never sent. The result is GetFlag(6892).
      Return Singletons.IntConstants.GetFlag(6892)
    End If
  End Function

  ''' <summary>
  ''' Attaches a link string to an outline. Link is forwarded unchanged, and nothing here checks its
  ''' format.
  ''' </summary>
  Function SetOutlineWebLink(ByVal OutlineID As Integer,
                             ByVal Link As String) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetOutlineWebLink(instanceID,
                                                   OutlineID,
                                                   Link)
    Else
      ' No link is stored on this path. Only GetFlag(6896) is returned.
      Return Singletons.IntConstants.GetFlag(6896)
    End If
  End Function

  ''' <summary>
  ''' Three Integer overprint settings go through unchanged. None is checked against a range here.
  ''' </summary>
  Function SetOverprint(ByVal StrokingOverprint As Integer,
                        ByVal OtherOverprint As Integer,
                        ByVal OverprintMode As Integer) As Integer

    If Not dll Is Nothing Then
      ' The order is stroking value, other value, then mode. All three are Integer, so a swapped
      ' pair compiles without complaint.
      Return dll.DebenuPDFLibrarySetOverprint(instanceID,
                                              StrokingOverprint,
                                              OtherOverprint,
                                              OverprintMode)
    Else
      ' With no dll, the overprint values are ignored and GetFlag(6900) is returned.
      Return Singletons.IntConstants.GetFlag(6900)
    End If
  End Function

  ''' <summary>
  ''' One Integer mode is forwarded. This wrapper has no list of accepted values.
  ''' </summary>
  Function SetPDFAMode(ByVal NewMode As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetPDFAMode(instanceID,
                                             NewMode)
    Else
      ' The fallback argument for this wrapper is 6904.
      Return Singletons.IntConstants.GetFlag(6904)
    End If
  End Function

  ''' <summary>
  ''' Hands the engine a file name as a String. This wrapper does not check that the path exists and
  ''' does not open the file itself.
  ''' </summary>
  Function SetPDFiumFileName(ByVal FileName As String) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetPDFiumFileName(instanceID,
                                                   FileName)
    Else
      ' On this path the file name is never passed on. The result is GetFlag(6908).
      Return Singletons.IntConstants.GetFlag(6908)
    End If
  End Function

  ''' <summary>
  ''' The render flags travel as a single Integer, exactly as the caller built it.
  ''' </summary>
  Function SetPDFiumRenderFlags(ByVal NewRenderFlags As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetPDFiumRenderFlags(instanceID,
                                                      NewRenderFlags)
    Else
      ' With no dll, GetFlag(6912) is returned and the flags are dropped.
      Return Singletons.IntConstants.GetFlag(6912)
    End If
  End Function

  ''' <summary>
  ''' The three colour parts are Integer and are passed unchecked. Nothing here limits them to 0 to
  ''' 255.
  ''' </summary>
  Function SetPNGTransparencyColor(ByVal RedByte As Integer,
                                   ByVal GreenByte As Integer,
                                   ByVal BlueByte As Integer) As Integer

    ' This is a single direct call. Its Integer result is returned as is, with no post-processing
    ' in this method.
    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetPNGTransparencyColor(instanceID,
                                                         RedByte,
                                                         GreenByte,
                                                         BlueByte)
    Else
      ' The colour parts are not sent on this path. The result is GetFlag(6916).
      Return Singletons.IntConstants.GetFlag(6916)
    End If
  End Function

  ''' <summary>
  ''' Passes one menu item string to the engine. Nothing here checks it against a known list.
  ''' </summary>
  Function SetPageActionMenu(ByVal MenuItem As String) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetPageActionMenu(instanceID,
                                                   MenuItem)
    Else
      ' The fallback argument here is 6920.
      Return Singletons.IntConstants.GetFlag(6920)
    End If
  End Function

  ''' <summary>
  ''' The box is left, top, width and height, not two corners. For example, a box from 10 to 110
  ''' across is Left 10 and Width 100.
  ''' </summary>
  Function SetPageBox(ByVal BoxType As Integer,
                      ByVal Left As Double,
                      ByVal Top As Double,
                      ByVal Width As Double,
                      ByVal Height As Double) As Integer

    ' Width and Height reach the engine as given. Nothing here turns them into a right or bottom
    ' edge, so a caller holding two corners must subtract first. For example, corners at 50 and
    ' 250 give Width 200.
    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetPageBox(instanceID,
                                            BoxType,
                                            Left,
                                            Top,
                                            Width,
                                            Height)
    Else
      ' Without dll, no box is set and GetFlag(6924) is returned.
      Return Singletons.IntConstants.GetFlag(6924)
    End If
  End Function

  ''' <summary>
  ''' The bytes reach the engine through a native buffer, never as the managed array. A buffer of
  ''' Source.Length bytes is created, filled from the pinned array, handed to the engine call and
  ''' then released. The other byte-array methods in this class follow the same order.
  ''' </summary>
  Function SetPageContentFromString(ByVal Source() As Byte) As Integer

    ' All pinning and buffer work sits inside this branch. When dll is Nothing, Source is never
    ' pinned or read, so even a Nothing array goes to the GetFlag branch without touching the
    ' buffer calls.
    If Not dll Is Nothing Then
      ' Pinning keeps the garbage collector from moving the array while the address from
      ' AddrOfPinnedObject is in use. Source must not be Nothing, because Source.Length is read
      ' next.
      Dim ExtA32 As GCHandle = GCHandle.Alloc(Source, GCHandleType.Pinned)
      ' The buffer is sized from Source.Length. An empty array gives a length of 0 and still goes
      ' through the whole sequence.
      Dim sourceBufferAddress As IntPtr = dll.DebenuPDFLibraryCreateBuffer(instanceID,
                                                                           Source.Length)
      ' The pinned address stays valid only while ExtA32 is allocated, so this call must come
      ' before ExtA32.Free.
      Dim bytesAdded As Integer = dll.DebenuPDFLibraryAddToBuffer(instanceID,
                                                                  sourceBufferAddress,
                                                                  ExtA32.AddrOfPinnedObject(),
                                                                  Source.Length)
      ' The engine receives only the buffer address. Its result is what this method returns.
      Dim ReturnValue = dll.DebenuPDFLibrarySetPageContentFromString(instanceID,
                                                                     sourceBufferAddress)
      ' The buffer is released only after the engine call that reads it. Moving this earlier would
      ' hand the engine a released buffer. The release result does not change the returned value.
      Dim ReleaseValue = dll.DebenuPDFLibraryReleaseBuffer(instanceID,
                                                           sourceBufferAddress)
      ' The handle is freed last, which ends the pin. Each Alloc above is matched by exactly one
      ' Free on this path.
      ExtA32.Free()
      Return ReturnValue
    Else
      ' This path returns before any pin or buffer exists, so there is nothing to free or release
      ' on it.
      Return Singletons.IntConstants.GetFlag(6928)
    End If
  End Function

  ''' <summary>
  ''' The colour data string comes first, then Options. Both are forwarded unchanged.
  ''' </summary>
  Function SetPageDefaultColorSpace(ByVal ColorData As String,
                                    ByVal Options As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetPageDefaultColorSpace(instanceID,
                                                          ColorData,
                                                          Options)
    Else
      ' The fallback argument here is 6936, not 6932. Each wrapper keeps its own number as
      ' written.
      Return Singletons.IntConstants.GetFlag(6936)
    End If
  End Function

  ''' <summary>
  ''' Width and height go through as given, with no check for zero or negative values.
  ''' </summary>
  Function SetPageDimensions(ByVal NewPageWidth As Double,
                             ByVal NewPageHeight As Double) As Integer

    ' Both sizes are Double and are passed unrounded.
    If Not dll Is Nothing Then
      ' Width comes before height. Swapping them compiles and gives a page with the sides
      ' exchanged.
      Return dll.DebenuPDFLibrarySetPageDimensions(instanceID,
                                                   NewPageWidth,
                                                   NewPageHeight)
    Else
      ' With no dll, the page size is left to whatever the engine holds, and GetFlag(6940) is
      ' returned.
      Return Singletons.IntConstants.GetFlag(6940)
    End If
  End Function

  ''' <summary>
  ''' One Integer layout value is forwarded. It is a separate engine call from SetPageMode.
  ''' </summary>
  Function SetPageLayout(ByVal NewPageLayout As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetPageLayout(instanceID,
                                               NewPageLayout)
    Else
      Return Singletons.IntConstants.GetFlag(6944)
    End If
  End Function

  ''' <summary>
  ''' The XMP text goes through as one String. This wrapper does not parse or validate it.
  ''' </summary>
  Function SetPageMetadata(ByVal XMP As String) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetPageMetadata(instanceID,
                                                 XMP)
    Else
      ' On this path the metadata is never sent. The result is GetFlag(6948).
      Return Singletons.IntConstants.GetFlag(6948)
    End If
  End Function

  ''' <summary>
  ''' One Integer mode value is forwarded. It is separate from SetPageLayout, and the two are not
  ''' interchangeable.
  ''' </summary>
  Function SetPageMode(ByVal NewPageMode As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetPageMode(instanceID,
                                             NewPageMode)
    Else
      Return Singletons.IntConstants.GetFlag(6952)
    End If
  End Function

  ''' <summary>
  ''' Takes a paper name instead of numbers. SetPageDimensions takes an explicit width and height as
  ''' Double.
  ''' </summary>
  Function SetPageSize(ByVal PaperName As String) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetPageSize(instanceID,
                                             PaperName)
    Else
      ' Without dll, the paper name is ignored and GetFlag(6956) is returned.
      Return Singletons.IntConstants.GetFlag(6956)
    End If
  End Function

  ''' <summary>
  ''' Has no parameters of its own. Only instanceID reaches the engine, so the engine's current
  ''' state decides what the call acts on.
  ''' </summary>
  Function SetPageThumbnail() As Integer

    If Not dll Is Nothing Then
      ' This is the only engine call in this method, and its result is returned directly.
      Return dll.DebenuPDFLibrarySetPageThumbnail(instanceID)
    Else
      Return Singletons.IntConstants.GetFlag(6960)
    End If
  End Function

  ''' <summary>
  ''' CS, Isolate and Knockout are all Integer and pass in this order. A swapped pair would still
  ''' compile.
  ''' </summary>
  Function SetPageTransparencyGroup(ByVal CS As Integer,
                                    ByVal Isolate As Integer,
                                    ByVal Knockout As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetPageTransparencyGroup(instanceID,
                                                          CS,
                                                          Isolate,
                                                          Knockout)
    Else
      ' With no dll, none of the three values is used, and GetFlag(6964) is returned.
      Return Singletons.IntConstants.GetFlag(6964)
    End If
  End Function

  ''' <summary>
  ''' UserUnit is a Double passed unchanged. A zero or negative value reaches the engine as given.
  ''' </summary>
  Function SetPageUserUnit(ByVal UserUnit As Double) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetPageUserUnit(instanceID,
                                                 UserUnit)
    Else
      Return Singletons.IntConstants.GetFlag(6968)
    End If
  End Function

  ''' <summary>
  ''' One Integer precision value is forwarded with no range check here.
  ''' </summary>
  Function SetPrecision(ByVal NewPrecision As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetPrecision(instanceID,
                                              NewPrecision)
    Else
      ' The fallback argument here is 6972.
      Return Singletons.IntConstants.GetFlag(6972)
    End If
  End Function

  ''' <summary>
  ''' Same buffer sequence as SetPageContentFromString. Only the engine function that receives the
  ''' buffer differs.
  ''' </summary>
  Function SetPrinterDevModeFromString(ByVal Source() As Byte) As Integer

    ' As in SetPageContentFromString, Source is touched only inside this branch. With no dll it is
    ' never pinned or measured.
    If Not dll Is Nothing Then
      ' The pin has to stay in place until AddToBuffer has copied from its address. That is why
      ' ExtA32.Free comes only after the buffer is released.
      Dim ExtA32 As GCHandle = GCHandle.Alloc(Source, GCHandleType.Pinned)
      ' The same Source.Length sizes the buffer here and the copy below. For example, a 512-byte
      ' array gives a 512-byte buffer, and 512 bytes are then added.
      Dim sourceBufferAddress As IntPtr = dll.DebenuPDFLibraryCreateBuffer(instanceID,
                                                                           Source.Length)
      ' Copies from the pinned managed array into the engine's buffer. After this step the engine
      ' no longer needs the managed array's address.
      Dim bytesAdded As Integer = dll.DebenuPDFLibraryAddToBuffer(instanceID,
                                                                  sourceBufferAddress,
                                                                  ExtA32.AddrOfPinnedObject(),
                                                                  Source.Length)
      ' Only the buffer address is passed. The device-mode bytes are never handed over as a
      ' managed array.
      Dim ReturnValue = dll.DebenuPDFLibrarySetPrinterDevModeFromString(instanceID,
                                                                        sourceBufferAddress)
      ' The release follows the engine call that reads the buffer. Its result is kept apart from
      ' ReturnValue.
      Dim ReleaseValue = dll.DebenuPDFLibraryReleaseBuffer(instanceID,
                                                           sourceBufferAddress)
      ' Freeing the handle ends the pin. There is one Alloc and one Free on this path.
      ExtA32.Free()
      ' The value returned is the SetPrinterDevModeFromString result, not the buffer or release
      ' results.
      Return ReturnValue
    Else
      ' The fallback argument here is 6976. Nothing was pinned, so nothing is freed.
      Return Singletons.IntConstants.GetFlag(6976)
    End If
  End Function

  ''' <summary>
  ''' Same left, top, width and height order as SetPageBox. The values are Double and are not
  ''' rounded here.
  ''' </summary>
  Function SetRenderArea(ByVal Left As Double,
                         ByVal Top As Double,
                         ByVal Width As Double,
                         ByVal Height As Double) As Integer

    ' All four values go through as Double in left, top, width, height order, with no conversion
    ' to pixels here.
    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetRenderArea(instanceID,
                                               Left,
                                               Top,
                                               Width,
                                               Height)
    Else
      ' Without dll, no render area is set and GetFlag(6984) is returned.
      Return Singletons.IntConstants.GetFlag(6984)
    End If
  End Function

  ''' <summary>
  ''' One Integer crop type is forwarded with no range check.
  ''' </summary>
  Function SetRenderCropType(ByVal NewCropType As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetRenderCropType(instanceID,
                                                   NewCropType)
    Else
      Return Singletons.IntConstants.GetFlag(6988)
    End If
  End Function

  ''' <summary>
  ''' The erase setting is an Integer, not a Boolean, and is passed unchanged.
  ''' </summary>
  Function SetRenderDCErasePage(ByVal NewErasePage As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetRenderDCErasePage(instanceID,
                                                      NewErasePage)
    Else
      Return Singletons.IntConstants.GetFlag(6992)
    End If
  End Function

  ''' <summary>
  ''' These offsets are Integer, while the area and scale settings in this class are Double.
  ''' </summary>
  Function SetRenderDCOffset(ByVal NewOffsetX As Integer,
                             ByVal NewOffsetY As Integer) As Integer

    ' X comes before Y. Both are Integer, so the two can be swapped without a compile error.
    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetRenderDCOffset(instanceID,
                                                   NewOffsetX,
                                                   NewOffsetY)
    Else
      ' On this path neither offset is sent. The result is GetFlag(6996).
      Return Singletons.IntConstants.GetFlag(6996)
    End If
  End Function

  ''' <summary>
  ''' Sets one option per call. Changing several options takes one call for each OptionID.
  ''' </summary>
  Function SetRenderOptions(ByVal OptionID As Integer,
                            ByVal NewValue As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetRenderOptions(instanceID,
                                                  OptionID,
                                                  NewValue)
    Else
      ' The fallback argument here is 7000.
      Return Singletons.IntConstants.GetFlag(7000)
    End If
  End Function

  ''' <summary>
  ''' This is a separate engine call from SetScale, and the two are not interchangeable.
  ''' </summary>
  Function SetRenderScale(ByVal NewScale As Double) As Integer

    ' NewScale is a Double passed unrounded. A zero or negative value reaches the engine as given.
    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetRenderScale(instanceID,
                                                NewScale)
    Else
      Return Singletons.IntConstants.GetFlag(7004)
    End If
  End Function

  ''' <summary>
  ''' This is a separate engine call from SetRenderScale.
  ''' </summary>
  Function SetScale(ByVal NewScale As Double) As Integer

    ' The value is forwarded as a Double to the SetScale engine call, not to SetRenderScale.
    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetScale(instanceID,
                                          NewScale)
    Else
      Return Singletons.IntConstants.GetFlag(7008)
    End If
  End Function

  ''' <summary>
  ''' The signature flags travel as one Integer, unchanged.
  ''' </summary>
  Function SetSigFlags(ByVal NewSigFlags As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSigFlags(instanceID,
                                             NewSigFlags)
    Else
      ' With no dll, the flags are ignored and GetFlag(7012) is returned.
      Return Singletons.IntConstants.GetFlag(7012)
    End If
  End Function

  ''' <summary>
  ''' Only Source goes through the native buffer. LayerName is passed directly as a string.
  ''' </summary>
  Function SetSignProcessAppearanceFromString(ByVal SignProcessID As Integer,
                                              ByVal LayerName As String,
                                              ByVal Source() As Byte) As Integer

    ' The pin and buffer steps run only when dll is loaded. SignProcessID and LayerName are not
    ' checked on either path.
    If Not dll Is Nothing Then
      ' Pins Source so its address stays fixed during the copy. The pin is freed only at the end
      ' of this branch.
      Dim ExtA32 As GCHandle = GCHandle.Alloc(Source, GCHandleType.Pinned)
      ' The buffer is sized from Source.Length, so an empty array gives a zero-length buffer and
      ' still goes through every step.
      Dim sourceBufferAddress As IntPtr = dll.DebenuPDFLibraryCreateBuffer(instanceID,
                                                                           Source.Length)
      ' Copies the appearance bytes into the engine's buffer. LayerName is not part of this copy.
      Dim bytesAdded As Integer = dll.DebenuPDFLibraryAddToBuffer(instanceID,
                                                                  sourceBufferAddress,
                                                                  ExtA32.AddrOfPinnedObject(),
                                                                  Source.Length)
      ' The buffer address comes after SignProcessID and LayerName, matching this method's
      ' parameter order.
      Dim ReturnValue = dll.DebenuPDFLibrarySetSignProcessAppearanceFromString(instanceID,
                                                                               SignProcessID,
                                                                               LayerName,
                                                                               sourceBufferAddress)
      ' The buffer is released only after the engine call has read it. LayerName went as a string,
      ' so it has no buffer to release.
      Dim ReleaseValue = dll.DebenuPDFLibraryReleaseBuffer(instanceID,
                                                           sourceBufferAddress)
      ' Ends the pin last. There is one Free for the single Alloc above.
      ExtA32.Free()
      ' Returns the appearance call's result. The release result is not used for it.
      Return ReturnValue
    Else
      Return Singletons.IntConstants.GetFlag(7016)
    End If
  End Function

  ''' <summary>
  ''' SignProcessID, the CertHash string and Options pass in that order. Nothing here checks the
  ''' hash string's form.
  ''' </summary>
  Function SetSignProcessCertFromStore(ByVal SignProcessID As Integer,
                                       ByVal CertHash As String,
                                       ByVal Options As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessCertFromStore(instanceID,
                                                             SignProcessID,
                                                             CertHash,
                                                             Options)
    Else
      ' The fallback argument here is 7024.
      Return Singletons.IntConstants.GetFlag(7024)
    End If
  End Function

  ''' <summary>
  ''' Key and NewValue are both String, so swapping them compiles and stores the wrong entry.
  ''' StorageType goes last as an Integer.
  ''' </summary>
  Function SetSignProcessCustomDict(ByVal SignProcessID As Integer,
                                    ByVal Key As String,
                                    ByVal NewValue As String,
                                    ByVal StorageType As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessCustomDict(instanceID,
                                                          SignProcessID,
                                                          Key,
                                                          NewValue,
                                                          StorageType)
    Else
      ' On this path no entry is written. The result is GetFlag(7028).
      Return Singletons.IntConstants.GetFlag(7028)
    End If
  End Function

  ''' <summary>
  ''' The sub-filter text is forwarded as one String with no validation here.
  ''' </summary>
  Function SetSignProcessCustomSubFilter(ByVal SignProcessID As Integer,
                                         ByVal SubFilterStr As String) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessCustomSubFilter(instanceID,
                                                               SignProcessID,
                                                               SubFilterStr)
    Else
      Return Singletons.IntConstants.GetFlag(7032)
    End If
  End Function

  ''' <summary>
  ''' Names the signature field as a String. Nothing here checks that a field by that name exists.
  ''' </summary>
  Function SetSignProcessField(ByVal SignProcessID As Integer,
                               ByVal SignatureFieldName As String) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessField(instanceID,
                                                     SignProcessID,
                                                     SignatureFieldName)
    Else
      ' The fallback argument here is 7036.
      Return Singletons.IntConstants.GetFlag(7036)
    End If
  End Function

  ''' <summary>
  ''' Bounds use the same left, top, width and height order as SetPageBox, with SignProcessID first.
  ''' </summary>
  Function SetSignProcessFieldBounds(ByVal SignProcessID As Integer,
                                     ByVal Left As Double,
                                     ByVal Top As Double,
                                     ByVal Width As Double,
                                     ByVal Height As Double) As Integer

    ' SignProcessID leads, then the four Double bounds, all forwarded unrounded.
    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessFieldBounds(instanceID,
                                                           SignProcessID,
                                                           Left,
                                                           Top,
                                                           Width,
                                                           Height)
    Else
      ' Without dll, no bounds are set and GetFlag(7040) is returned.
      Return Singletons.IntConstants.GetFlag(7040)
    End If
  End Function

  ''' <summary>
  ''' Takes a file name, while SetSignProcessFieldImageFromString takes the image bytes through a
  ''' native buffer. Options is passed the same way in both.
  ''' </summary>
  Function SetSignProcessFieldImageFromFile(ByVal SignProcessID As Integer,
                                            ByVal ImageFileName As String,
                                            ByVal Options As Integer) As Integer

    ' The image file name is passed as a String. This wrapper does not open or read the file.
    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessFieldImageFromFile(instanceID,
                                                                  SignProcessID,
                                                                  ImageFileName,
                                                                  Options)
    Else
      ' The fallback argument here is 7044.
      Return Singletons.IntConstants.GetFlag(7044)
    End If
  End Function

  ''' <summary>
  ''' Same buffer sequence as SetPageContentFromString. Options keeps its place after the bytes.
  ''' </summary>
  Function SetSignProcessFieldImageFromString(ByVal SignProcessID As Integer,
                                              ByVal Source() As Byte,
                                              ByVal Options As Integer) As Integer

    ' Source is pinned and measured only inside this branch. With no dll it is never touched.
    If Not dll Is Nothing Then
      ' Pins Source for the copy below. The Free at the end of this branch releases it.
      Dim ExtA32 As GCHandle = GCHandle.Alloc(Source, GCHandleType.Pinned)
      ' Source.Length sets the buffer size. The same count is used again for the copy.
      Dim sourceBufferAddress As IntPtr = dll.DebenuPDFLibraryCreateBuffer(instanceID,
                                                                           Source.Length)
      ' Copies the image bytes into the buffer. Options plays no part in this step.
      Dim bytesAdded As Integer = dll.DebenuPDFLibraryAddToBuffer(instanceID,
                                                                  sourceBufferAddress,
                                                                  ExtA32.AddrOfPinnedObject(),
                                                                  Source.Length)
      ' The buffer address sits between SignProcessID and Options, as in the parameter list.
      Dim ReturnValue = dll.DebenuPDFLibrarySetSignProcessFieldImageFromString(instanceID,
                                                                               SignProcessID,
                                                                               sourceBufferAddress,
                                                                               Options)
      ' The release comes after the engine call that reads the buffer. Moving it earlier would
      ' give the engine a released buffer.
      Dim ReleaseValue = dll.DebenuPDFLibraryReleaseBuffer(instanceID,
                                                           sourceBufferAddress)
      ' Freeing the handle last ends the pin.
      ExtA32.Free()
      ' Only the field image call's result is returned.
      Return ReturnValue
    Else
      ' The fallback argument here is 7048. The next wrapper in this class uses 7056.
      Return Singletons.IntConstants.GetFlag(7048)
    End If
  End Function

  ''' <summary>
  ''' LockFieldAfterSign is an Integer, not a Boolean, and is passed unchanged.
  ''' </summary>
  Function SetSignProcessFieldLocked(ByVal SignProcessID As Integer,
                                     ByVal LockFieldAfterSign As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessFieldLocked(instanceID,
                                                           SignProcessID,
                                                           LockFieldAfterSign)
    Else
      Return Singletons.IntConstants.GetFlag(7056)
    End If
  End Function

  ''' <summary>
  ''' The XMP text for the signature field is forwarded as one String and not parsed here.
  ''' </summary>
  Function SetSignProcessFieldMetadata(ByVal SignProcessID As Integer,
                                       ByVal XMP As String) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessFieldMetadata(instanceID,
                                                             SignProcessID,
                                                             XMP)
    Else
      Return Singletons.IntConstants.GetFlag(7060)
    End If
  End Function

  ''' <summary>
  ''' SignaturePage is an Integer passed as given. No numbering base is converted here.
  ''' </summary>
  Function SetSignProcessFieldPage(ByVal SignProcessID As Integer,
                                   ByVal SignaturePage As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessFieldPage(instanceID,
                                                         SignProcessID,
                                                         SignaturePage)
    Else
      ' The fallback argument here is 7064.
      Return Singletons.IntConstants.GetFlag(7064)
    End If
  End Function

  ''' <summary>
  ''' The layer name goes as a plain String. No buffer is involved, unlike
  ''' SetSignProcessAppearanceFromString.
  ''' </summary>
  Function SetSignProcessImageLayer(ByVal SignProcessID As Integer,
                                    ByVal LayerName As String) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessImageLayer(instanceID,
                                                          SignProcessID,
                                                          LayerName)
    Else
      Return Singletons.IntConstants.GetFlag(7068)
    End If
  End Function

  ''' <summary>
  ''' Reason, Location and ContactInfo are all String, so passing them in the wrong order compiles
  ''' and is not caught here.
  ''' </summary>
  Function SetSignProcessInfo(ByVal SignProcessID As Integer,
                              ByVal Reason As String,
                              ByVal Location As String,
                              ByVal ContactInfo As String) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessInfo(instanceID,
                                                    SignProcessID,
                                                    Reason,
                                                    Location,
                                                    ContactInfo)
    Else
      ' With no dll, none of the three strings is sent, and GetFlag(7072) is returned.
      Return Singletons.IntConstants.GetFlag(7072)
    End If
  End Function

  ''' <summary>
  ''' KeysetID is an Integer passed unchanged. Nothing here checks that the ID is valid.
  ''' </summary>
  Function SetSignProcessKeyset(ByVal SignProcessID As Integer,
                                ByVal KeysetID As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessKeyset(instanceID,
                                                      SignProcessID,
                                                      KeysetID)
    Else
      Return Singletons.IntConstants.GetFlag(7076)
    End If
  End Function

  ''' <summary>
  ''' The file name is passed as a String. This wrapper does not open or load anything itself.
  ''' </summary>
  Function SetSignProcessOpenSSLFileName(ByVal SignProcessID As Integer,
                                         ByVal FileName As String) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessOpenSSLFileName(instanceID,
                                                               SignProcessID,
                                                               FileName)
    Else
      Return Singletons.IntConstants.GetFlag(7080)
    End If
  End Function

  ''' <summary>
  ''' Sets one option for one signing process per call, identified by OptionID, with OptionValue as
  ''' an Integer.
  ''' </summary>
  Function SetSignProcessOptions(ByVal SignProcessID As Integer,
                                 ByVal OptionID As Integer,
                                 ByVal OptionValue As Integer) As Integer

    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessOptions(instanceID,
                                                       SignProcessID,
                                                       OptionID,
                                                       OptionValue)
    Else
      ' The fallback argument here is 7084.
      Return Singletons.IntConstants.GetFlag(7084)
    End If
  End Function

  ''' <summary>
  ''' Takes a file path, while SetSignProcessPFXFromString takes the same content as bytes. Both
  ''' pass the password as a plain string.
  ''' </summary>
  Function SetSignProcessPFXFromFile(ByVal SignProcessID As Integer,
                                     ByVal PFXFileName As String,
                                     ByVal PFXPassword As String) As Integer

    ' The file name and password are both String and pass in this order. Swapping them would still
    ' compile.
    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessPFXFromFile(instanceID,
                                                           SignProcessID,
                                                           PFXFileName,
                                                           PFXPassword)
    Else
      ' On this path neither the file name nor the password is passed on. The result is
      ' GetFlag(7088).
      Return Singletons.IntConstants.GetFlag(7088)
    End If
  End Function

  ''' <summary>
  ''' Only the bytes go through the native buffer. PFXPassword is passed to the engine call
  ''' directly.
  ''' </summary>
  Function SetSignProcessPFXFromString(ByVal SignProcessID As Integer,
                                       ByVal Source() As Byte,
                                       ByVal PFXPassword As String) As Integer

    ' As in the other byte-array wrappers, Source is pinned only when dll is loaded.
    If Not dll Is Nothing Then
      ' The pin must outlive the AddToBuffer copy, so it is freed only after the buffer is
      ' released.
      Dim ExtA32 As GCHandle = GCHandle.Alloc(Source, GCHandleType.Pinned)
      ' The buffer is sized from the byte count. For example, a 2048-byte array gives a 2048-byte
      ' buffer.
      Dim sourceBufferAddress As IntPtr = dll.DebenuPDFLibraryCreateBuffer(instanceID,
                                                                           Source.Length)
      ' Copies the bytes into the buffer. PFXPassword is not part of this copy.
      Dim bytesAdded As Integer = dll.DebenuPDFLibraryAddToBuffer(instanceID,
                                                                  sourceBufferAddress,
                                                                  ExtA32.AddrOfPinnedObject(),
                                                                  Source.Length)
      ' The buffer address comes before the password, matching this method's parameter order.
      Dim ReturnValue = dll.DebenuPDFLibrarySetSignProcessPFXFromString(instanceID,
                                                                        SignProcessID,
                                                                        sourceBufferAddress,
                                                                        PFXPassword)
      ' The release comes after the engine call that reads the buffer.
      Dim ReleaseValue = dll.DebenuPDFLibraryReleaseBuffer(instanceID,
                                                           sourceBufferAddress)
      ' Ends the pin. There is one Free for the one Alloc on this path.
      ExtA32.Free()
      ' Returns the result of the engine call that received the bytes and the password.
      Return ReturnValue
    Else
      ' The fallback argument here is 7092. Nothing was pinned, so nothing is freed.
      Return Singletons.IntConstants.GetFlag(7092)
    End If
  End Function

  ''' <summary>
  ''' SignatureLength is passed unchecked. A zero or negative value reaches the engine as given.
  ''' </summary>
  Function SetSignProcessPassthrough(ByVal SignProcessID As Integer,
                                     ByVal SignatureLength As Integer) As Integer

    ' Both values are Integer and pass in ID-then-length order.
    If Not dll Is Nothing Then
      Return dll.DebenuPDFLibrarySetSignProcessPassthrough(instanceID,
                                                           SignProcessID,
                                                           SignatureLength)
    Else
      ' The fallback argument here is 7100.
      Return Singletons.IntConstants.GetFlag(7100)
    End If
  End Function

#End Region

End Class
End Namespace
