Partial Public Class VatReturnWindow
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged, System.Windows.Markup.IComponentConnector

#Region "Connect voor het XAML NameScope"
    ''' <summary>
    ''' The XAML loader calls this once for every element in the markup that has a name or an event
    ''' attribute. It passes that element as target, together with its connectionId. The ids follow
    ''' the order of those elements in the markup. Adding, removing or reordering such elements in
    ''' the markup must be matched here, or fields and handlers end up on the wrong control. Each
    ''' branch returns at once, so every id is handled by exactly one branch.
    ''' </summary>
    Public Sub Connect(ByVal connectionId As Integer, ByVal target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
        ' Every CType below throws InvalidCastException if the markup element for that id is of
        ' another type. Changing a control's type in the markup means changing its cast here as
        ' well.
        If (connectionId = 1) Then
            ' Id 1 is the root element, which is this window itself, so frmOmzetbelasting refers
            ' to Me.
            Me.frmOmzetbelasting = CType(target, VatReturnWindow)
            ' ContentRendered fires after the window's content has been rendered for the first
            ' time, so its handler runs after this method and after layout.
            AddHandler Me.frmOmzetbelasting.ContentRendered, New System.EventHandler(AddressOf Me.frmOmzetbelasting_ContentRendered)
            ' The Closing handler can stop the window from closing by setting e.Cancel to True.
            AddHandler Me.frmOmzetbelasting.Closing, New System.ComponentModel.CancelEventHandler(AddressOf Me.frmOmzetbelasting_Closing)
            ' Returning here keeps control away from the assignment at the end of the method.
            ' AddHandler never checks for an earlier subscription, so a second call of Connect
            ' with id 1 would attach both window handlers again. Each of them would then run twice
            ' for every ContentRendered or Closing.
            Return
        End If
        ' The ids are tested one after another in rising order, so a call for id 143 makes 143
        ' comparisons before its branch runs, while id 1 needs one. Moving a block changes only
        ' how many comparisons come first, never which branch handles an id, because no two blocks
        ' test the same value.
        If (connectionId = 2) Then
            ' Ids 2 to 5 keep no field and only attach Click, so these four menu items cannot be
            ' reached by name from code.
            AddHandler CType(target, System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuAangifteToevoegen_Click)
            ' The sender passed to this handler is the menu item cast here. MenuItem.Click
            ' bubbles, so if one of these items contains another item in the markup, a click on
            ' the inner item also reaches the outer item's handler unless e.Handled is set first.
            ' In that case e.Source names the inner item.
            Return
        End If
        If (connectionId = 3) Then
            ' Like id 2, this branch casts only to attach the handler and keeps no reference
            ' afterwards. Code that later needs to disable or hide this menu item has no field for
            ' it. It must get the item from the sender of its Click handler or by walking the
            ' element tree.
            AddHandler CType(target, System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuAangifteSuppletie_Click)
            Return
        End If
        If (connectionId = 4) Then
            ' The delegate is built from AddressOf on this instance. Two such delegates for the
            ' same method and the same instance compare equal, so RemoveHandler with a freshly
            ' built delegate of the same form would detach this handler again.
            AddHandler CType(target, System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuAangifteVerwijderen_Click)
            Return
        End If
        If (connectionId = 5) Then
            ' Ids 2 to 5 each attach a different method, so none of these four handlers has to
            ' tell the menu items apart by inspecting sender.
            AddHandler CType(target, System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuAangifteVerzonden_Click)
            Return
        End If
        If (connectionId = 6) Then
            ' LayoutRoot is a Grid. Any child that code adds to it at run time lands in row 0 and
            ' column 0 unless Grid.Row and Grid.Column are set on that child, because both
            ' attached properties default to 0.
            Me.LayoutRoot = CType(target, System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 7) Then
            ' The cast ties this id to BRANODEX.WindowHeader. No event of the header is attached
            ' here, so anything this class does with it goes through the pmWindowHeader field.
            Me.pmWindowHeader = CType(target, BRANODEX.WindowHeader)
            Return
        End If
        ' MouseEnter is raised when the pointer crosses into the Menu's bounds. Moving from one
        ' item to another stays inside those bounds, so the handler does not run again until the
        ' pointer has left the Menu and come back. Opening the menu from the keyboard raises no
        ' MouseEnter at all.
        If (connectionId = 8) Then
            ' No field is kept for this Menu; only its MouseEnter event is handled.
            AddHandler CType(target, System.Windows.Controls.Menu).MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.Menu_MouseEnter)
            Return
        End If
        If (connectionId = 9) Then
            ' Here, and in every later branch that both stores and wires a control, the field is
            ' assigned before AddHandler reads it. With the two statements swapped, AddHandler
            ' would read a field that is still Nothing on the first call and throw a
            ' NullReferenceException.
            Me.mnuOpslaan = CType(target, System.Windows.Controls.MenuItem)
            ' A Menu is by default a focus scope of its own. Clicking this item does not move
            ' logical focus away from a text box that is being edited, so that box's LostFocus
            ' handler has not run yet when this Click arrives.
            AddHandler Me.mnuOpslaan.Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuOpslaan_Click)
            Return
        End If
        If (connectionId = 10) Then
            ' A disabled MenuItem raises no Click. Setting IsEnabled to False through this field
            ' is therefore enough to keep mnuImport_Click from running, and that handler needs no
            ' check of its own for that state.
            Me.mnuImport = CType(target, System.Windows.Controls.MenuItem)
            AddHandler Me.mnuImport.Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuImport_Click)
            Return
        End If
        If (connectionId = 11) Then
            ' Unlike the items at ids 12 to 16 that follow it, this item is stored but given no
            ' handler. Clicking it therefore runs none of the handlers attached in this method.
            Me.mnuOverzichten = CType(target, System.Windows.Controls.MenuItem)
            ' The LostFocus, MouseEnter and MouseDoubleClick handlers attached here are shared by
            ' every amount box up to id 106. They must therefore work from sender, not from this
            ' field. A new amount box needs all three attached the same way to behave like the
            ' others.
            Return
        End If
        If (connectionId = 12) Then
            ' Ids 12 to 16 each store a field and attach their own method. None of those five
            ' handlers needs sender to know which item was chosen, and each item can still be
            ' enabled, disabled or hidden by name.
            Me.mnuOverzichtHuidigeRegel = CType(target, System.Windows.Controls.MenuItem)
            AddHandler Me.mnuOverzichtHuidigeRegel.Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuOverzichtHuidigeRegel_Click)
            Return
        End If
        If (connectionId = 13) Then
            Me.mnuOverzichtHuidigTijdvak = CType(target, System.Windows.Controls.MenuItem)
            AddHandler Me.mnuOverzichtHuidigTijdvak.Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuOverzichtHuidigTijdvak_Click)
            Return
        End If
        If (connectionId = 14) Then
            Me.mnuOverzichtJaarSom = CType(target, System.Windows.Controls.MenuItem)
            AddHandler Me.mnuOverzichtJaarSom.Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuOverzichtJaarSom_Click)
            Return
        End If
        If (connectionId = 15) Then
            Me.mnuOverzichtJaar = CType(target, System.Windows.Controls.MenuItem)
            AddHandler Me.mnuOverzichtJaar.Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuOverzichtJaar_Click)
            Return
        End If
        If (connectionId = 16) Then
            Me.mnuOverzichtClassic = CType(target, System.Windows.Controls.MenuItem)
            AddHandler Me.mnuOverzichtClassic.Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuOverzichtClassic_Click)
            Return
        End If
        If (connectionId = 17) Then
            ' Ids 17 and 18 attach two separate methods, and nothing in this method links their
            ' state. Any rule that one of them is unavailable while the other applies has to be
            ' enforced inside those handlers or through these fields.
            Me.mnuAndereKlant = CType(target, System.Windows.Controls.MenuItem)
            AddHandler Me.mnuAndereKlant.Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuAndereKlant_Click)
            Return
        End If
        If (connectionId = 18) Then
            Me.mnuOorspronkelijkeKlant = CType(target, System.Windows.Controls.MenuItem)
            AddHandler Me.mnuOorspronkelijkeKlant.Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuOorspronkelijkeKlant_Click)
            Return
        End If
        If (connectionId = 19) Then
            ' Only MouseEnter and MouseDoubleClick are attached here, with no LostFocus. Text
            ' typed into this box never passes through the shared LostFocus handler that the other
            ' amount boxes use.
            Me.mnuICP = CType(target, System.Windows.Controls.MenuItem)
            AddHandler Me.mnuICP.Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuICP_Click)
            Return
        End If
        If (connectionId = 20) Then
            ' Connect runs while the window is being loaded, before the ContentRendered handler
            ' attached at id 1 can be raised. That handler can therefore rely on this field, and
            ' every other field assigned in this method, already holding its control.
            Me.mnuSBRManager = CType(target, System.Windows.Controls.MenuItem)
            AddHandler Me.mnuSBRManager.Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuSBRManager_Click)
            Return
        End If
        If (connectionId = 21) Then
            ' DockPanel lays out its children in markup order, each against the edge set by its
            ' DockPanel.Dock. A child that code appends through this field becomes the last child.
            ' While LastChildFill keeps its default of True, that child fills whatever space the
            ' others leave.
            Me.SbrKnoppenPaneel = CType(target, System.Windows.Controls.DockPanel)
            Return
        End If
        If (connectionId = 22) Then
            ' By default a Button takes keyboard focus when it is pressed, and Click is raised on
            ' release. A text box that was being edited therefore loses focus, and its LostFocus
            ' handler runs before this Click. Handlers of buttons and of menu items can thus find
            ' an edited text box in different states.
            Me.cmdNaarVerzenden = CType(target, System.Windows.Controls.Button)
            AddHandler Me.cmdNaarVerzenden.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdNaarVerzenden_Click)
            Return
        End If
        If (connectionId = 23) Then
            ' A focused Button also raises Click when Space is pressed and released, so this
            ' handler cannot assume that a mouse press came before it.
            Me.cmdVerschillen = CType(target, System.Windows.Controls.Button)
            AddHandler Me.cmdVerschillen.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdVerschillen_Click)
            Return
        End If
        ' The method attached at this id, cmdOpslaan, is not the mnuOpslaan_Click attached at id
        ' 9. Saving from this button and saving from that menu item run two separate handlers, so
        ' a change to one does not reach the other unless both call common code.
        If (connectionId = 24) Then
            ' This button keeps no field. Like the buttons at ids 27 and 28, its handler name has
            ' no _Click suffix.
            AddHandler CType(target, System.Windows.Controls.Button).Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdOpslaan)
            Return
        End If
        ' Ids 25 and 26 are Images stored as fields only. No event of either is attached, so code
        ' in this class reaches them only through these two fields, for example to change their
        ' Source or Visibility.
        If (connectionId = 25) Then
            ' The shared LostFocus handler of the amount boxes is also attached here, at id 125
            ' and at ids 130 to 141, but without MouseEnter or MouseDoubleClick. That handler
            ' therefore also receives these non-amount text boxes as sender.
            Me.imgGeblokkeerd = CType(target, System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 26) Then
            Me.imgVrij = CType(target, System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 27) Then
            ' The target must be an IconButton, or the inner CType throws. Its Click event is
            ' taken from ButtonBase.
            AddHandler CType(CType(target, BRANODEX.Controls.IconButton), System.Windows.Controls.Primitives.ButtonBase).Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdSluiten)
            Return
        End If
        If (connectionId = 28) Then
            ' The double cast throws whenever the element is not a BRANODEX.Controls.IconButton,
            ' even though only its ButtonBase Click is used. Replacing it in the markup with a
            ' plain Button would therefore make loading fail in this branch.
            AddHandler CType(CType(target, BRANODEX.Controls.IconButton), System.Windows.Controls.Primitives.ButtonBase).Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdHelp)
            Return
        End If
        If (connectionId = 29) Then
            ' Six Grids are connected in this method, at ids 6, 29, 30, 39, 41 and 52, and all six
            ' are stored as fields with no handler. Code can change their children, size or
            ' visibility by name, but no input on them is handled here.
            Me.grdLinks = CType(target, System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 30) Then
            Me.grdAangiftes = CType(target, System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 31) Then
            ' SelectionChangedEventArgs carries AddedItems and RemovedItems. When the selection is
            ' cleared, AddedItems is empty and SelectedItem is Nothing, so the handler has to cope
            ' with being called while no item is selected.
            Me.cmbAnderJaar = CType(target, System.Windows.Controls.ComboBox)
            ' SelectionChanged also fires when code sets SelectedIndex or SelectedItem, so filling
            ' or preselecting this list from code runs the handler too.
            AddHandler Me.cmbAnderJaar.SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbAnderJaar_SelectionChanged)
            Return
        End If
        If (connectionId = 32) Then
            ' Each of the 29 TextBlocks connected in this method, from this one up to id 105, is
            ' stored as a field with no handler. A TextBlock only displays text, so these fields
            ' serve code that sets their Text or visibility.
            Me.txtInfoOverzichtAangiftes = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 33) Then
            ' A right click on an unselected row normally selects it first, so SelectionChanged
            ' runs before ContextMenuOpening, and the menu handler sees that row as selected. When
            ' the context menu is opened from the keyboard, the selection is not changed first.
            Me.lvwAangiftes = CType(target, System.Windows.Controls.ListView)
            ' ContextMenuOpening is raised before the list's context menu appears. Setting
            ' e.Handled to True in the handler keeps the menu from opening.
            AddHandler Me.lvwAangiftes.ContextMenuOpening, New System.Windows.Controls.ContextMenuEventHandler(AddressOf Me.lvwAangiftes_ContextMenuOpening)
            ' SelectionChanged also fires when code changes or clears the selection, for example
            ' when the items are replaced. The handler can then be called with no item selected.
            AddHandler Me.lvwAangiftes.SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.lvwAangiftes_SelectionChanged)
            Return
        End If
        If (connectionId = 34) Then
            ' GridView derives from ViewBase rather than UIElement, so it has no input events to
            ' attach. This field is how code reaches its Columns collection, for example to change
            ' a header or a column width.
            Me.gvAangiftes = CType(target, System.Windows.Controls.GridView)
            Return
        End If
        If (connectionId = 35) Then
            ' This button attaches cmdToonJaarOverzicht_Click, a different method from
            ' mnuOverzichtJaar_Click attached to the menu item at id 15. The two controls do not
            ' share a handler.
            Me.cmdToonJaarOverzicht = CType(target, System.Windows.Controls.Button)
            AddHandler Me.cmdToonJaarOverzicht.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdToonJaarOverzicht_Click)
            Return
        End If
        If (connectionId = 36) Then
            Me.txtInfoAangifteGroepeer = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 37) Then
            Me.chkAangifteCategorie = CType(target, System.Windows.Controls.RadioButton)
            ' Click, unlike Checked, is raised on every user click, even on a radio button that is
            ' already checked and does not change. Setting IsChecked from code does not raise it.
            AddHandler Me.chkAangifteCategorie.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkAangifteCategorie_Click)
            Return
        End If
        If (connectionId = 38) Then
            Me.chkAangifteTijdvak = CType(target, System.Windows.Controls.RadioButton)
            ' Shares the Click handler of id 37, so that handler must tell the two buttons apart
            ' by sender or by which one is checked.
            AddHandler Me.chkAangifteTijdvak.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkAangifteCategorie_Click)
            Return
        End If
        If (connectionId = 39) Then
            Me.grdAangifteOpmerking = CType(target, System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 40) Then
            Me.txtOpmerking = CType(target, System.Windows.Controls.TextBox)
            ' GotFocus follows logical focus, while the handler attached below follows keyboard
            ' focus. When keyboard focus moves to the Menu and comes back, logical focus never
            ' left this box. LostKeyboardFocus can therefore run more often than GotFocus, and the
            ' two handlers are not called in strict pairs.
            AddHandler Me.txtOpmerking.GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtOpmerking_GotFocus)
            ' LostKeyboardFocus, unlike the LostFocus used on the other text boxes, also fires
            ' when keyboard focus moves into another focus scope such as the Menu. In that case
            ' logical focus stays on this box, and LostFocus would not be raised.
            AddHandler Me.txtOpmerking.LostKeyboardFocus, New System.Windows.Input.KeyboardFocusChangedEventHandler(AddressOf Me.txtOpmerking_LostKeyboardFocus)
            Return
        End If
        If (connectionId = 41) Then
            Me.grdRechts = CType(target, System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 42) Then
            Me.txtInfoBetaald = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 43) Then
            Me.txtBetaald = CType(target, System.Windows.Controls.TextBox)
            ' Unlike the amount boxes, this box has its own LostFocus handler rather than the
            ' shared one.
            AddHandler Me.txtBetaald.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtBetaald_LostFocus)
            Return
        End If
        If (connectionId = 44) Then
            Me.txtInfoSchuld = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 45) Then
            ' Like ids 46 and 49, this text box gets no handler here, so edits to it raise nothing
            ' in this class until code reads the field.
            Me.txtAangifteBetalingskenmerk = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 46) Then
            Me.txtSchuld = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 47) Then
            ' None of the date pickers (ids 47, 114, 115, 122, 123) has a handler attached here,
            ' so a changed date is only seen when code reads it.
            Me.txtBetaaldatum = CType(target, BRANODEX.DatePicker)
            Return
        End If
        If (connectionId = 48) Then
            Me.txtInfoLaatsteFactuur = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 49) Then
            Me.txtLaatsteFactuur = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 50) Then
            Me.txtInfoAangifte = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 51) Then
            ' No event of the ScrollViewer is attached. Code that needs to move the view, for
            ' instance with ScrollToTop or ScrollToVerticalOffset, does so through this field.
            Me.scrBedragen = CType(target, System.Windows.Controls.ScrollViewer)
            Return
        End If
        If (connectionId = 52) Then
            Me.grdBedragen = CType(target, System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 53) Then
            Me.txtInfoOmschrijving1 = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 54) Then
            ' Ids 54 and 55 are wired through Checked rather than Click. A user click on the
            ' button that is already checked changes nothing and raises no Checked. That is the
            ' opposite of ids 37 and 38, whose Click handler runs even then.
            Me.chkInvoerOmzet = CType(target, System.Windows.Controls.RadioButton)
            ' Checked is raised whenever IsChecked becomes True, including when code sets it.
            ' Assigning IsChecked from code therefore runs this handler. No Unchecked handler is
            ' attached, so the other button in the group being cleared is not reported separately.
            AddHandler Me.chkInvoerOmzet.Checked, New System.Windows.RoutedEventHandler(AddressOf Me.chkInvoerOmzet_Checked)
            Return
        End If
        If (connectionId = 55) Then
            Me.chkInvoerOmzetbelasting = CType(target, System.Windows.Controls.RadioButton)
            ' Shares the Checked handler of id 54, so that handler must tell the two buttons apart
            ' by sender or by their IsChecked state.
            AddHandler Me.chkInvoerOmzetbelasting.Checked, New System.Windows.RoutedEventHandler(AddressOf Me.chkInvoerOmzet_Checked)
            Return
        End If
        If (connectionId = 56) Then
            Me.txtInfoOmschrijving1a = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 57) Then
            Me.chkInvoerAlgemeenTariefVrij = CType(target, System.Windows.Controls.CheckBox)
            ' Click is raised by user interaction, not when code sets IsChecked, so programmatic
            ' changes to this check box bypass its handler.
            AddHandler Me.chkInvoerAlgemeenTariefVrij.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkInvoerAlgemeenTariefVrij_Click)
            Return
        End If
        If (connectionId = 58) Then
            ' From here to id 106, every box is wired to handlers whose names begin with this
            ' first box's name. Renaming this control in the markup changes only the field. The
            ' three methods keep their names and go on serving all the boxes.
            Me.txtTaxedTurnoverSuppliesServicesGeneralTariff = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtTaxedTurnoverSuppliesServicesGeneralTariff.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtTaxedTurnoverSuppliesServicesGeneralTariff.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            ' MouseDoubleClick is raised separately on each Control under the pointer rather than
            ' bubbling once. If this box sits inside another Control that handles it too, both
            ' calls happen, and setting e.Handled in one does not suppress the other.
            AddHandler Me.txtTaxedTurnoverSuppliesServicesGeneralTariff.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 59) Then
            ' This is the first sender of the shared handlers other than the box they are named
            ' after. In this method the shared LostFocus handler is attached to 40 text boxes, and
            ' the MouseEnter and MouseDoubleClick handlers to 27 each. Every one of those senders
            ' is a TextBox, so a cast of sender to TextBox holds for all of them.
            Me.txtValueAddedTaxSuppliesServicesGeneralTariff = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtValueAddedTaxSuppliesServicesGeneralTariff.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtValueAddedTaxSuppliesServicesGeneralTariff.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtValueAddedTaxSuppliesServicesGeneralTariff.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 60) Then
            Me.txtInfoOmschrijving1b = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 61) Then
            Me.chkInvoerGereduceerdTariefVrij = CType(target, System.Windows.Controls.CheckBox)
            ' Same as id 57: only a user click runs this handler, not a change of IsChecked made
            ' in code.
            AddHandler Me.chkInvoerGereduceerdTariefVrij.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkInvoerGereduceerdTariefVrij_Click)
            Return
        End If
        If (connectionId = 62) Then
            ' The pair at ids 62 and 63 is wired exactly like the pair at 58 and 59: two boxes,
            ' each with all three shared handlers and no handler of its own.
            Me.txtTaxedTurnoverSuppliesServicesReducedTariff = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtTaxedTurnoverSuppliesServicesReducedTariff.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtTaxedTurnoverSuppliesServicesReducedTariff.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtTaxedTurnoverSuppliesServicesReducedTariff.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 63) Then
            Me.txtValueAddedTaxSuppliesServicesReducedTariff = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtValueAddedTaxSuppliesServicesReducedTariff.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtValueAddedTaxSuppliesServicesReducedTariff.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtValueAddedTaxSuppliesServicesReducedTariff.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 64) Then
            Me.txtInfoOmschrijving1c = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 65) Then
            ' Ids depend on position in the markup. With one more named element inserted just
            ' before this box, the box would get id 66 and the new element id 65. Unless this
            ' method were changed to match, the CType here would be applied to that new element
            ' and throw if it were not a TextBox, for example a TextBlock.
            Me.txtTaxedTurnoverSuppliesServicesOtherRates = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtTaxedTurnoverSuppliesServicesOtherRates.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtTaxedTurnoverSuppliesServicesOtherRates.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtTaxedTurnoverSuppliesServicesOtherRates.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 66) Then
            Me.txtValueAddedTaxSuppliesServicesOtherRates = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtValueAddedTaxSuppliesServicesOtherRates.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtValueAddedTaxSuppliesServicesOtherRates.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtValueAddedTaxSuppliesServicesOtherRates.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 67) Then
            Me.txtInfoOmschrijving1d = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 68) Then
            Me.txtTaxedTurnoverPrivateUse = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtTaxedTurnoverPrivateUse.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtTaxedTurnoverPrivateUse.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtTaxedTurnoverPrivateUse.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 69) Then
            Me.txtValueAddedTaxPrivateUse = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtValueAddedTaxPrivateUse.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtValueAddedTaxPrivateUse.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtValueAddedTaxPrivateUse.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 70) Then
            Me.txtInfoOmschrijving1e = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 71) Then
            ' This row has a single box with no tax box beside it, as do several rows further
            ' down, such as ids 78, 80 and 82. The shared handlers receive only sender, so they
            ' cannot count on every box having a partner.
            Me.txtSuppliesServicesNotTaxed = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtSuppliesServicesNotTaxed.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtSuppliesServicesNotTaxed.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtSuppliesServicesNotTaxed.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 72) Then
            Me.txtInfoOmschrijving2 = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 73) Then
            Me.txtInfoOmschrijving2a = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 74) Then
            Me.txtTurnoverSuppliesServicesByWhichVATTaxationIsTransferred = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtTurnoverSuppliesServicesByWhichVATTaxationIsTransferred.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtTurnoverSuppliesServicesByWhichVATTaxationIsTransferred.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtTurnoverSuppliesServicesByWhichVATTaxationIsTransferred.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 75) Then
            Me.txtValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 76) Then
            Me.txtInfoOmschrijving3 = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 77) Then
            Me.txtInfoOmschrijving3a = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 78) Then
            Me.txtSuppliesToCountriesOutsideTheEC = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtSuppliesToCountriesOutsideTheEC.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtSuppliesToCountriesOutsideTheEC.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtSuppliesToCountriesOutsideTheEC.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 79) Then
            Me.txtInfoOmschrijving3b = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 80) Then
            Me.txtSuppliesToCountriesWithinTheEC = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtSuppliesToCountriesWithinTheEC.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtSuppliesToCountriesWithinTheEC.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtSuppliesToCountriesWithinTheEC.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 81) Then
            Me.txtInfoOmschrijving3c = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 82) Then
            Me.txtInstallationDistanceSalesWithinTheEC = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtInstallationDistanceSalesWithinTheEC.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtInstallationDistanceSalesWithinTheEC.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtInstallationDistanceSalesWithinTheEC.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 83) Then
            Me.txtInfoOmschrijving4 = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 84) Then
            Me.txtInfoOmschrijving4a = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 85) Then
            Me.txtTurnoverFromTaxedSuppliesFromCountriesOutsideTheEC = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtTurnoverFromTaxedSuppliesFromCountriesOutsideTheEC.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtTurnoverFromTaxedSuppliesFromCountriesOutsideTheEC.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtTurnoverFromTaxedSuppliesFromCountriesOutsideTheEC.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 86) Then
            Me.txtValueAddedTaxOnSuppliesFromCountriesOutsideTheEC = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtValueAddedTaxOnSuppliesFromCountriesOutsideTheEC.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtValueAddedTaxOnSuppliesFromCountriesOutsideTheEC.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtValueAddedTaxOnSuppliesFromCountriesOutsideTheEC.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 87) Then
            Me.txtInfoOmschrijving4b = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 88) Then
            Me.txtTurnoverFromTaxedSuppliesFromCountriesWithinTheEC = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtTurnoverFromTaxedSuppliesFromCountriesWithinTheEC.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtTurnoverFromTaxedSuppliesFromCountriesWithinTheEC.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtTurnoverFromTaxedSuppliesFromCountriesWithinTheEC.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 89) Then
            Me.txtValueAddedTaxOnSuppliesFromCountriesWithinTheEC = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtValueAddedTaxOnSuppliesFromCountriesWithinTheEC.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtValueAddedTaxOnSuppliesFromCountriesWithinTheEC.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtValueAddedTaxOnSuppliesFromCountriesWithinTheEC.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 90) Then
            Me.txtInfoOmschrijving5 = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 91) Then
            Me.txtInfoOmschrijving5a = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 92) Then
            Me.txtValueAddedTaxOwed = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtValueAddedTaxOwed.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtValueAddedTaxOwed.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtValueAddedTaxOwed.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 93) Then
            Me.txtInfoOmschrijving5b = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 94) Then
            Me.txtValueAddedTaxOnInput = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtValueAddedTaxOnInput.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtValueAddedTaxOnInput.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtValueAddedTaxOnInput.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 95) Then
            Me.txtInfoOmschrijving5c = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 96) Then
            ' Of all boxes from id 58 to id 106, this is the only one that gets MouseEnter and
            ' MouseDoubleClick without LostFocus. Hovering and double-clicking behave as on the
            ' other boxes, but nothing of this class runs when it loses focus.
            Me.txtSubtotaal5c = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtSubtotaal5c.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtSubtotaal5c.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 97) Then
            Me.txtInfoOmschrijving5d = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 98) Then
            Me.txtSmallEntrepreneurProvisionReduction = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtSmallEntrepreneurProvisionReduction.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtSmallEntrepreneurProvisionReduction.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtSmallEntrepreneurProvisionReduction.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 99) Then
            Me.txtInfoOmschrijving5e = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 100) Then
            Me.txtEstimateFromPreviousReturns = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtEstimateFromPreviousReturns.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtEstimateFromPreviousReturns.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtEstimateFromPreviousReturns.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 101) Then
            Me.txtValueAddedTaxAmountTotalNew = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtValueAddedTaxAmountTotalNew.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtValueAddedTaxAmountTotalNew.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtValueAddedTaxAmountTotalNew.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 102) Then
            Me.txtInfoOmschrijving5f = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 103) Then
            Me.txtEstimateOnThisReturn = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtEstimateOnThisReturn.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtEstimateOnThisReturn.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtEstimateOnThisReturn.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 104) Then
            Me.txtValueAddedTaxAmountTotalOld = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtValueAddedTaxAmountTotalOld.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtValueAddedTaxAmountTotalOld.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtValueAddedTaxAmountTotalOld.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 105) Then
            Me.txtInfoOmschrijving5g = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 106) Then
            ' This is the last box wired with all three shared handlers. After it, the shared
            ' LostFocus handler appears again only on text boxes from id 124 onward, and there
            ' without the two mouse handlers.
            Me.txtValueAddedTaxOwedToBePaidBack = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtValueAddedTaxOwedToBePaidBack.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            AddHandler Me.txtValueAddedTaxOwedToBePaidBack.MouseEnter, New System.Windows.Input.MouseEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter)
            AddHandler Me.txtValueAddedTaxOwedToBePaidBack.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick)
            Return
        End If
        If (connectionId = 107) Then
            ' A Popup renders its child in a separate window outside this window's visual tree.
            ' Elements inside it still belong to this window's XAML namescope, so named ones are
            ' connected through this method like the rest. Code shows or hides it by setting
            ' IsOpen on this field.
            Me.PopupNieuw = CType(target, System.Windows.Controls.Primitives.Popup)
            Return
        End If
        If (connectionId = 108) Then
            Me.stpPopupNieuwAangifteperiode = CType(target, System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 109) Then
            Me.chkPopupNieuwMaand = CType(target, System.Windows.Controls.RadioButton)
            ' The four period radio buttons at ids 109 to 112 share one Checked handler. It runs
            ' only for the button that becomes checked, and also when code checks one.
            AddHandler Me.chkPopupNieuwMaand.Checked, New System.Windows.RoutedEventHandler(AddressOf Me.chkAangifteMaand_Checked)
            Return
        End If
        If (connectionId = 110) Then
            Me.chkPopupNieuwKwartaal = CType(target, System.Windows.Controls.RadioButton)
            AddHandler Me.chkPopupNieuwKwartaal.Checked, New System.Windows.RoutedEventHandler(AddressOf Me.chkAangifteMaand_Checked)
            Return
        End If
        If (connectionId = 111) Then
            Me.chkPopupNieuwJaar = CType(target, System.Windows.Controls.RadioButton)
            AddHandler Me.chkPopupNieuwJaar.Checked, New System.Windows.RoutedEventHandler(AddressOf Me.chkAangifteMaand_Checked)
            Return
        End If
        If (connectionId = 112) Then
            Me.chkPopupNieuwBoekjaarKwartaal = CType(target, System.Windows.Controls.RadioButton)
            AddHandler Me.chkPopupNieuwBoekjaarKwartaal.Checked, New System.Windows.RoutedEventHandler(AddressOf Me.chkAangifteMaand_Checked)
            Return
        End If
        If (connectionId = 113) Then
            Me.cmbPopupNieuwTijdvak = CType(target, System.Windows.Controls.ComboBox)
            ' This combo box is wired to a handler whose name refers to another control name.
            ' SelectionChanged is also raised when code sets SelectedIndex or SelectedItem, or
            ' when the selected item is removed from the items.
            AddHandler Me.cmbPopupNieuwTijdvak.SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbAangifteTijdvak_SelectionChanged)
            Return
        End If
        If (connectionId = 114) Then
            ' The casts at ids 114 and 115 are to BRANODEX.DatePicker, so a
            ' System.Windows.Controls.DatePicker placed at either position in the markup would
            ' throw here.
            Me.txtPopupNieuwBegindatum = CType(target, BRANODEX.DatePicker)
            Return
        End If
        If (connectionId = 115) Then
            Me.txtPopupNieuwEinddatum = CType(target, BRANODEX.DatePicker)
            Return
        End If
        If (connectionId = 116) Then
            ' The check boxes at ids 116 and 117 have no handler; only their fields are set.
            Me.chkPopupNieuwSuppletie = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 117) Then
            Me.chkPopupNieuwAllePeriodes = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 118) Then
            ' Clicking this button does not by itself close a Popup. A Popup stays open until
            ' IsOpen is set to False or, when its StaysOpen is False, until the user clicks
            ' outside it.
            Me.cmdPopupNieuwBevestigen = CType(target, System.Windows.Controls.Button)
            AddHandler Me.cmdPopupNieuwBevestigen.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdPopupNieuwBevestigen_Click)
            Return
        End If
        If (connectionId = 119) Then
            Me.PopupSBR = CType(target, System.Windows.Controls.Primitives.Popup)
            Return
        End If
        If (connectionId = 120) Then
            ' The content of a TabItem is shown only while that tab is selected. Its named
            ' elements are still created at load, so their fields are set here even while another
            ' tab is active. Setting IsSelected to True on this field brings the tab forward.
            Me.tabAlgemeneGegevens = CType(target, System.Windows.Controls.TabItem)
            Return
        End If
        If (connectionId = 121) Then
            Me.txtAangifteOmzetbelastingnummer = CType(target, System.Windows.Controls.TextBox)
            ' Ids 121 and 126 each have their own LostFocus handler instead of the shared amount
            ' handler.
            AddHandler Me.txtAangifteOmzetbelastingnummer.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtAangifteOmzetbelastingnummer_LostFocus)
            Return
        End If
        If (connectionId = 122) Then
            Me.txtAangifteBegindatum = CType(target, BRANODEX.DatePicker)
            Return
        End If
        If (connectionId = 123) Then
            Me.txtAangifteEinddatum = CType(target, BRANODEX.DatePicker)
            Return
        End If
        If (connectionId = 124) Then
            Me.txtMessageReferenceSupplierVAT = CType(target, System.Windows.Controls.TextBox)
            ' The boxes at ids 124 and 125 share the LostFocus handler of the boxes from 58 to
            ' 106, but get neither of its mouse handlers. Hovering over them or double-clicking
            ' them runs nothing of this class.
            AddHandler Me.txtMessageReferenceSupplierVAT.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            Return
        End If
        If (connectionId = 125) Then
            Me.txtDateTimeCreation = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtDateTimeCreation.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            Return
        End If
        If (connectionId = 126) Then
            Me.txtAangifteKvknummer = CType(target, System.Windows.Controls.TextBox)
            ' Like id 121, this box has its own LostFocus method. Text left in it does not go
            ' through the shared handler used by the boxes at ids 124, 125 and 130 to 141.
            AddHandler Me.txtAangifteKvknummer.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtAangifteKvknummer_LostFocus)
            Return
        End If
        If (connectionId = 127) Then
            ' No event is attached to either TabItem at ids 120 and 127, and no TabControl is
            ' connected in this method. Switching between tabs therefore runs no handler wired
            ' here.
            Me.tabVerzender = CType(target, System.Windows.Controls.TabItem)
            Return
        End If
        If (connectionId = 128) Then
            ' The radio buttons at ids 128 and 129 have no handler attached, so switching between
            ' them raises nothing here.
            Me.chkAangifteConsulent = CType(target, System.Windows.Controls.RadioButton)
            Return
        End If
        If (connectionId = 129) Then
            Me.chkAangifteDeclarant = CType(target, System.Windows.Controls.RadioButton)
            Return
        End If
        If (connectionId = 130) Then
            Me.txtNameContactSupplierDeclarant = CType(target, System.Windows.Controls.TextBox)
            ' From this id to 141, twelve text boxes in a row get the shared LostFocus handler and
            ' nothing else. Any difference in how their text is treated must come from that
            ' handler inspecting sender.
            AddHandler Me.txtNameContactSupplierDeclarant.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            Return
        End If
        If (connectionId = 131) Then
            Me.txtNameContactSupplierConsultant = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtNameContactSupplierConsultant.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            Return
        End If
        If (connectionId = 132) Then
            Me.txtTelephoneNumberContactSupplierDeclarant = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtTelephoneNumberContactSupplierDeclarant.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            Return
        End If
        If (connectionId = 133) Then
            Me.txtTelephoneNumberContactSupplierConsultant = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtTelephoneNumberContactSupplierConsultant.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            Return
        End If
        If (connectionId = 134) Then
            Me.txtContactInitials = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtContactInitials.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            Return
        End If
        If (connectionId = 135) Then
            Me.txtContactPrefix = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtContactPrefix.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            Return
        End If
        If (connectionId = 136) Then
            Me.txtContactSurname = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtContactSurname.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            Return
        End If
        If (connectionId = 137) Then
            Me.txtContactTelephoneNumber = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtContactTelephoneNumber.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            Return
        End If
        If (connectionId = 138) Then
            Me.txtTaxConsultantNumber = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtTaxConsultantNumber.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            Return
        End If
        If (connectionId = 139) Then
            Me.txtIdentificationServicebureau = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtIdentificationServicebureau.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            Return
        End If
        If (connectionId = 140) Then
            Me.txtNameContactSupplierServicebureau = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtNameContactSupplierServicebureau.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            Return
        End If
        If (connectionId = 141) Then
            Me.txtTelephoneNumberContactSupplierServicebureau = CType(target, System.Windows.Controls.TextBox)
            AddHandler Me.txtTelephoneNumberContactSupplierServicebureau.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus)
            Return
        End If
        If (connectionId = 142) Then
            Me.cmdControleren = CType(target, System.Windows.Controls.Button)
            ' Ids 142 and 143 are the last elements connected. As Buttons they take focus when
            ' pressed by default, so pending LostFocus handlers of the text boxes above run before
            ' either Click.
            AddHandler Me.cmdControleren.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdControleren_Click)
            Return
        End If
        If (connectionId = 143) Then
            Me.cmdVerzenden = CType(target, System.Windows.Controls.Button)
            ' This button attaches cmdVerzenden_Click, which is a separate method from the
            ' cmdNaarVerzenden_Click attached at id 22, so the two buttons do not share a handler.
            AddHandler Me.cmdVerzenden.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdVerzenden_Click)
            ' Returning after the last id keeps the final assignment from running for id 143 as
            ' well. A branch for any element added after it in the markup needs its own Return in
            ' the same way, placed before that assignment.
            Return
        End If
        ' Reached only when connectionId matched none of the branches above, that is for any id
        ' outside 1 to 143.
        Me._contentLoaded = True
    End Sub
#End Region

End Class
