Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IStyleConnector

    ''' <summary>
    ''' Hooks up event handlers for elements that sit inside the window's styles and templates. WPF
    ''' calls this through IStyleConnector each time such an element is created. It passes the
    ''' element's connection id and the element itself, so each new templated row or cell gets its
    ''' own set of handlers. An id that matches no block below falls through and leaves the target
    ''' untouched. The blocks are separate If statements rather than ElseIf, but the ids are
    ''' distinct, so at most one block runs per call and their order does not matter.
    ''' </summary>
    Public Sub System_Windows_Markup_IStyleConnector_Connect(ByVal connectionId As Integer, ByVal target As Object) Implements System.Windows.Markup.IStyleConnector.Connect
        ' Every block casts target with CType before attaching, so the control type named for an
        ' id must match the element that arrives with it. A different control under a TextBox id
        ' throws InvalidCastException. Nothing here calls RemoveHandler, so a second Connect call
        ' for the same element would attach each handler again and it would then fire twice per
        ' event.
        If (connectionId = 9) Then
            ' Every control in this method shares txtColOmschrijving_GotFocus: text boxes, check
            ' boxes, date pickers and the button. That handler therefore receives senders of four
            ' different types. GotFocus is a bubbling routed event, so it can also reach an
            ' element when a child inside its template takes focus.
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' Each text box gets the shared GotFocus handler plus one LostFocus handler chosen by
            ' its id. Ids 9 to 11 use txtGrondslagenWaarde_LostFocus.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtGrondslagenWaarde_LostFocus)
        End If
        ' Ids 10 and 11 repeat the wiring of id 9. A call with connectionId 10 fails the test for
        ' 9, passes this one, and still evaluates the tests for 11 through 90, so every call makes
        ' all 82 comparisons whatever id it carries.
        If (connectionId = 10) Then
            ' Each AddHandler builds a new delegate, but every delegate targets this same window
            ' through Me. Any state the handler keeps therefore lives on the one window and is
            ' shared by every element wired here, not held per element.
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' In the handler, sender is the text box the delegate was attached to. Because the
            ' event bubbles, e.OriginalSource may instead be an element inside the box's template,
            ' so the box's Text is reached through sender.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtGrondslagenWaarde_LostFocus)
        End If
        ' Id 11 is the last box on txtGrondslagenWaarde_LostFocus. The block for 12 keeps the same
        ' GotFocus wiring and changes only the LostFocus target, so that handler name is the one
        ' thing that separates these groups.
        If (connectionId = 11) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' When focus moves within one focus scope from one wired box to another, WPF raises
            ' LostFocus on the box being left before GotFocus on the box being entered. This
            ' LostFocus handler therefore runs before the shared GotFocus handler runs for the
            ' next box.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtGrondslagenWaarde_LostFocus)
        End If
        ' Ids 12 to 28 are seventeen consecutive text boxes with the same wiring, the longest
        ' unbroken run in the method. Only id 22 inside that run adds a third handler.
        If (connectionId = 12) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' txtToelichtingBalansWaarde_LostFocus serves ids 12 to 28, 31 to 34 and 37 to 39. The
            ' date pickers and the closing-date boxes that sit between those runs use other
            ' handlers.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        ' CType converts without testing the type first. With a null target it yields Nothing, and
        ' attaching to an event of Nothing throws NullReferenceException, so a null target fails
        ' here just as a wrongly typed one does.
        If (connectionId = 13) Then
            ' Both casts in a block read the same target, so they succeed or fail together. If the
            ' first one throws, the block stops before the LostFocus handler is attached, and the
            ' element gets no handler at all from this call.
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        ' When these ids sit in a style or template, WPF calls Connect once for each copy it
        ' builds, so id 14 can arrive many times with different targets. Each copy gets its own
        ' pair of delegates, and each delegate reports its own copy as sender.
        If (connectionId = 14) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' Seventeen boxes in this run feed one LostFocus handler, and the connection id is not
            ' passed on to it. Sender is therefore what tells the handler which box was left.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        ' Id 15, like its neighbours, gets exactly two handlers: the shared GotFocus one and
        ' txtToelichtingBalansWaarde_LostFocus. No code ties the ids together, so a different
        ' LostFocus target for just this id would change only this block.
        If (connectionId = 15) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        ' Calling Focus on one of these boxes from code raises the same GotFocus, and later
        ' LostFocus, as a click or a Tab. The handlers cannot tell focus set by code from focus
        ' set by the user through the event alone.
        If (connectionId = 16) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        If (connectionId = 17) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        If (connectionId = 18) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        ' A disabled or non-focusable box never receives GotFocus or LostFocus. Its handlers stay
        ' attached but never run, even though Connect wired them.
        If (connectionId = 19) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        If (connectionId = 20) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        If (connectionId = 21) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        ' Id 22 wires three events, the most of any text box here. MouseEnter is a direct routed
        ' event, so unlike GotFocus it does not bubble. It is raised for this box itself each time
        ' the pointer enters the box's bounds.
        If (connectionId = 22) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' Its LostFocus handler is the same one the rest of the run uses, so only the
            ' MouseEnter line sets id 22 apart from ids 12 to 28.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
            ' Id 22 is the only element in this method with a mouse handler. MouseEnter fires when
            ' the pointer moves over the box, independent of focus. So
            ' txtbank_PartnerName_MouseEnter can run for a box that never took focus, without the
            ' GotFocus handler having run first.
            AddHandler CType(target, System.Windows.Controls.TextBox).MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtbank_PartnerName_MouseEnter)
        End If
        ' Ids 23 to 28 return to the two-handler pattern after the extra mouse wiring at 22.
        If (connectionId = 23) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        If (connectionId = 24) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        ' GotFocus follows logical focus, not keyboard focus alone. A box can keep logical focus
        ' in its focus scope while keyboard focus is somewhere else, and only changes in logical
        ' focus run these handlers.
        If (connectionId = 25) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        If (connectionId = 26) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        ' Handlers on the same event of one element run in the order they were added. Each element
        ' here gets at most one handler per event from this method, so that order matters only
        ' against handlers added elsewhere.
        If (connectionId = 27) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        ' Id 28 ends the seventeen-box run. The next id is a date picker, so the cast type changes
        ' from TextBox to BRANODEX.DatePicker at 29.
        If (connectionId = 28) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        If (connectionId = 29) Then
            ' The date pickers at ids 29, 35, 44, 70, 74 and 77 get no LostFocus handler, so a
            ' changed date reaches the window only through SelectedDateChanged. All six share the
            ' same handler. AddHandler binds only while the picker's event keeps the delegate type
            ' EventHandler(Of SelectionChangedEventArgs).
            AddHandler CType(target, BRANODEX.DatePicker).SelectedDateChanged, New System.EventHandler(Of System.Windows.Controls.SelectionChangedEventArgs)(AddressOf Me.dpDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood_SelectedDateChanged)
            ' This cast succeeds only for a BRANODEX.DatePicker or a type derived from it. A plain
            ' System.Windows.Controls.DatePicker arriving with this id would throw
            ' InvalidCastException.
            AddHandler CType(target, BRANODEX.DatePicker).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
        End If
        ' No code links the box at 30 to the picker at 29. Each block sees only its own target, so
        ' any relation between a date and its box is left to the handlers.
        If (connectionId = 30) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' Ids 30 and 36 each come right after a date picker and use
            ' txtClosingDateRentContracts_LostFocus instead of
            ' txtToelichtingBalansWaarde_LostFocus.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtClosingDateRentContracts_LostFocus)
        End If
        ' The txtToelichtingBalansWaarde_LostFocus run resumes here. Of the 28 ids from 12 to 39,
        ' all but 29, 30, 35 and 36 use that handler, which gives 24 boxes, the largest group on
        ' one LostFocus handler.
        If (connectionId = 31) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        If (connectionId = 32) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        If (connectionId = 33) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        ' Id 34 is the last box before the second date picker. Ids 35 and 36 repeat the
        ' picker-then-box pair of 29 and 30, and 37 resumes the run.
        If (connectionId = 34) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        ' Id 35 is wired exactly like 29. If the picker, like the WPF DatePicker, raises
        ' SelectedDateChanged when its date is set from code, then the shared date handler can run
        ' while rows are being filled, not only on user input.
        If (connectionId = 35) Then
            AddHandler CType(target, BRANODEX.DatePicker).SelectedDateChanged, New System.EventHandler(Of System.Windows.Controls.SelectionChangedEventArgs)(AddressOf Me.dpDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood_SelectedDateChanged)
            ' The event arguments carry AddedItems and RemovedItems lists. What goes into them is
            ' decided by BRANODEX.DatePicker, not by this wiring.
            AddHandler CType(target, BRANODEX.DatePicker).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
        End If
        ' Id 36 is the second and last box on txtClosingDateRentContracts_LostFocus.
        If (connectionId = 36) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtClosingDateRentContracts_LostFocus)
        End If
        ' Ids 37 to 39 close the txtToelichtingBalansWaarde_LostFocus group. No block after 39
        ' uses that handler.
        If (connectionId = 37) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        If (connectionId = 38) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        If (connectionId = 39) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingBalansWaarde_LostFocus)
        End If
        If (connectionId = 40) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' Ids 40 to 43, 46 and 47 share txtRegistryNumberRegisterBoundGood_LostFocus. Between
            ' them, 44 is a date picker and 45 a text box with its own LostFocus handler.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtRegistryNumberRegisterBoundGood_LostFocus)
        End If
        ' Ids 40 to 47 hold eight elements that all share GotFocus: six boxes on
        ' txtRegistryNumberRegisterBoundGood_LostFocus, the picker at 44 and the single box at 45.
        If (connectionId = 41) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtRegistryNumberRegisterBoundGood_LostFocus)
        End If
        If (connectionId = 42) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtRegistryNumberRegisterBoundGood_LostFocus)
        End If
        If (connectionId = 43) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtRegistryNumberRegisterBoundGood_LostFocus)
        End If
        ' Id 44 is the third of the six date pickers. Its SelectedDateChanged goes to the same
        ' handler as the pickers at 29 and 35, so the delegate alone does not tell that handler
        ' which group a picker sits in.
        If (connectionId = 44) Then
            AddHandler CType(target, BRANODEX.DatePicker).SelectedDateChanged, New System.EventHandler(Of System.Windows.Controls.SelectionChangedEventArgs)(AddressOf Me.dpDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood_SelectedDateChanged)
            AddHandler CType(target, BRANODEX.DatePicker).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
        End If
        ' Id 45 breaks the registry group for one element. Its casts and GotFocus match its
        ' neighbours, and only the LostFocus target differs.
        If (connectionId = 45) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' Id 45 is the only text box that uses
            ' txtDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood_LostFocus. The date
            ' pickers use the SelectedDateChanged handler with the matching name, not this one.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood_LostFocus)
        End If
        ' The registry group resumes at 46 and 47, which together with 40 to 43 makes its six
        ' boxes.
        If (connectionId = 46) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtRegistryNumberRegisterBoundGood_LostFocus)
        End If
        If (connectionId = 47) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtRegistryNumberRegisterBoundGood_LostFocus)
        End If
        ' Ids 48 to 52 are five boxes on one handler. The two check boxes at 53 and 54 come after
        ' them, and then the ten payables boxes.
        If (connectionId = 48) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' Ids 48 to 52 share txtIdentificationNumberReceivables_LostFocus.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberReceivables_LostFocus)
        End If
        If (connectionId = 49) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberReceivables_LostFocus)
        End If
        ' A handler that sets e.Handled on GotFocus stops the bubble above this box, which affects
        ' any ancestor element that also listens for GotFocus.
        If (connectionId = 50) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberReceivables_LostFocus)
        End If
        If (connectionId = 51) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberReceivables_LostFocus)
        End If
        ' Id 52 is the last text box before the first check box. The cast type changes to CheckBox
        ' at 53, so a text box arriving with id 53 or 54 would throw InvalidCastException.
        If (connectionId = 52) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberReceivables_LostFocus)
        End If
        If (connectionId = 53) Then
            ' The check boxes at ids 53, 54 and 65 get only the shared GotFocus handler. Nothing
            ' here watches Checked, Unchecked, Click or LostFocus on them, so a toggle is not
            ' reported through any handler attached in this method.
            AddHandler CType(target, System.Windows.Controls.CheckBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
        End If
        ' A check box is focusable by default, so a click or a Tab runs the shared GotFocus
        ' handler. The event carries no IsChecked value, so a handler that needs it must read it
        ' from the box through sender.
        If (connectionId = 54) Then
            AddHandler CType(target, System.Windows.Controls.CheckBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
        End If
        ' Ids 55 to 64 are ten text boxes in a row. Together with 79 to 88, they are the
        ' second-longest run after 12 to 28.
        If (connectionId = 55) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' Ids 55 to 64 share txtIdentificationNumberPayables_LostFocus.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberPayables_LostFocus)
        End If
        If (connectionId = 56) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberPayables_LostFocus)
        End If
        If (connectionId = 57) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberPayables_LostFocus)
        End If
        ' Each delegate reaches the window through Me, so the element holds a reference to the
        ' window and not the other way round. These handlers give the window no reference to a
        ' templated copy.
        If (connectionId = 58) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberPayables_LostFocus)
        End If
        If (connectionId = 59) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberPayables_LostFocus)
        End If
        ' LostFocus is raised after focus has already moved, so setting e.Handled in its handler
        ' does not keep focus in the box.
        If (connectionId = 60) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberPayables_LostFocus)
        End If
        If (connectionId = 61) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberPayables_LostFocus)
        End If
        If (connectionId = 62) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberPayables_LostFocus)
        End If
        If (connectionId = 63) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberPayables_LostFocus)
        End If
        ' Id 64 ends the payables group. The check box at 65 separates it from the three boxes at
        ' 66 to 68.
        If (connectionId = 64) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtIdentificationNumberPayables_LostFocus)
        End If
        ' Id 65 is the third and last check box. Like 53 and 54 it gets a single handler, the
        ' fewest of any element in this method.
        If (connectionId = 65) Then
            AddHandler CType(target, System.Windows.Controls.CheckBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
        End If
        If (connectionId = 66) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' Ids 66 to 68 share txtToelichtingWenvWaarde_LostFocus.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingWenvWaarde_LostFocus)
        End If
        If (connectionId = 67) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingWenvWaarde_LostFocus)
        End If
        ' Id 68 is the last of three boxes on txtToelichtingWenvWaarde_LostFocus, the same count
        ' as the txtGrondslagenWaarde_LostFocus group at 9 to 11.
        If (connectionId = 68) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtToelichtingWenvWaarde_LostFocus)
        End If
        If (connectionId = 69) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' txtOverigeToelichtingenWaarde_LostFocus serves ids 69, 72, 73 and 76. Ids 71, 75 and
            ' 78 use txtDateOfBirthDirector_LostFocus instead. Each of those comes right after one
            ' of the date pickers at 70, 74 and 77.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeToelichtingenWaarde_LostFocus)
        End If
        ' Ids 69 to 78 run in this order: box, picker 70, date-of-birth box 71, boxes 72 and 73,
        ' picker 74, date-of-birth box 75, box 76, picker 77, date-of-birth box 78.
        If (connectionId = 70) Then
            AddHandler CType(target, BRANODEX.DatePicker).SelectedDateChanged, New System.EventHandler(Of System.Windows.Controls.SelectionChangedEventArgs)(AddressOf Me.dpDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood_SelectedDateChanged)
            AddHandler CType(target, BRANODEX.DatePicker).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
        End If
        ' Id 71 runs its LostFocus handler only when focus leaves this box. A change in the picker
        ' at 70 raises that picker's SelectedDateChanged instead and runs none of this box's
        ' handlers.
        If (connectionId = 71) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtDateOfBirthDirector_LostFocus)
        End If
        If (connectionId = 72) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeToelichtingenWaarde_LostFocus)
        End If
        If (connectionId = 73) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeToelichtingenWaarde_LostFocus)
        End If
        If (connectionId = 74) Then
            AddHandler CType(target, BRANODEX.DatePicker).SelectedDateChanged, New System.EventHandler(Of System.Windows.Controls.SelectionChangedEventArgs)(AddressOf Me.dpDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood_SelectedDateChanged)
            AddHandler CType(target, BRANODEX.DatePicker).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
        End If
        If (connectionId = 75) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtDateOfBirthDirector_LostFocus)
        End If
        If (connectionId = 76) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeToelichtingenWaarde_LostFocus)
        End If
        ' Id 77 is the last of the six pickers. Ids 29, 35, 44, 70, 74 and 77 each get two
        ' handlers, which makes twelve AddHandler calls on BRANODEX.DatePicker targets.
        If (connectionId = 77) Then
            AddHandler CType(target, BRANODEX.DatePicker).SelectedDateChanged, New System.EventHandler(Of System.Windows.Controls.SelectionChangedEventArgs)(AddressOf Me.dpDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood_SelectedDateChanged)
            AddHandler CType(target, BRANODEX.DatePicker).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
        End If
        ' Id 78 is the third and last box on txtDateOfBirthDirector_LostFocus. The final group of
        ' text boxes begins after it.
        If (connectionId = 78) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtDateOfBirthDirector_LostFocus)
        End If
        If (connectionId = 79) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' Ids 79 to 88 and 90 share txtOverigeGegevensWaarde_LostFocus. The button at 89 is
            ' the one element in that range without it.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeGegevensWaarde_LostFocus)
        End If
        ' Ids 79 to 88 are ten boxes in a row with the same two handlers. The eleventh box of the
        ' group is at 90, after the button.
        If (connectionId = 80) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeGegevensWaarde_LostFocus)
        End If
        If (connectionId = 81) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeGegevensWaarde_LostFocus)
        End If
        If (connectionId = 82) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeGegevensWaarde_LostFocus)
        End If
        If (connectionId = 83) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeGegevensWaarde_LostFocus)
        End If
        ' Tabbing or clicking through this group runs the shared GotFocus handler and
        ' txtOverigeGegevensWaarde_LostFocus once for each box visited, so a pass over all eleven
        ' boxes makes eleven calls to each.
        If (connectionId = 84) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeGegevensWaarde_LostFocus)
        End If
        If (connectionId = 85) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeGegevensWaarde_LostFocus)
        End If
        If (connectionId = 86) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeGegevensWaarde_LostFocus)
        End If
        If (connectionId = 87) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeGegevensWaarde_LostFocus)
        End If
        ' Id 88 is the last box before the button. The cast changes from TextBox to Button at 89,
        ' the only block that casts to Button.
        If (connectionId = 88) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeGegevensWaarde_LostFocus)
        End If
        If (connectionId = 89) Then
            ' Id 89 is the only button, and the only element with a Click handler. A mouse press
            ' focuses a focusable button before Click is raised on release, so the shared GotFocus
            ' handler can run ahead of cmdPopupOverigeGegevensLandcode_Click.
            AddHandler CType(target, System.Windows.Controls.Button).Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdPopupOverigeGegevensLandcode_Click)
            ' Click can also come from the keyboard, for example Space while the button already
            ' holds focus. In that case GotFocus does not run again first, so the Click handler
            ' cannot count on the GotFocus handler having just run.
            AddHandler CType(target, System.Windows.Controls.Button).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
        End If
        ' Id 90 is the highest id handled and the last of eleven boxes on
        ' txtOverigeGegevensWaarde_LostFocus. In all, the method wires 72 text boxes, 6 date
        ' pickers, 3 check boxes and 1 button: 82 elements and 162 AddHandler calls.
        If (connectionId = 90) Then
            AddHandler CType(target, System.Windows.Controls.TextBox).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColOmschrijving_GotFocus)
            ' Connect returns nothing, so WPF gets no sign of whether any block matched. An id
            ' paired with the wrong element shows up only as an InvalidCastException or as
            ' handlers that never run.
            AddHandler CType(target, System.Windows.Controls.TextBox).LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOverigeGegevensWaarde_LostFocus)
        End If
    End Sub
End Class
End Namespace
