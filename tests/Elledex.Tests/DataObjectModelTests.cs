/*
 * Tests the DataObjectModel library: undo and redo of edits, cancelling edits, rolling back
 * changes when a transaction scope is left without completing, saving a list through update,
 * insert and delete callbacks, the view's filter and sort expressions, computed columns, and two
 * dialogs driven through their private controls. Person's setters report each change to the base
 * class, and each test starts from a fresh list built by People, so tests share no data. Control
 * reads a form's private control field by reflection so a dialog can be clicked through as a user
 * would.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Reflection;
using System.Transactions;
using System.Windows.Forms;
using Thinktecture.DataObjectModel;
using Xunit;

namespace Elledex.Tests
{
    public class Person : Thinktecture.DataObjectModel.DataObject
    {
        private int _id;
        private string _name;
        private int _age;
        private string _ort;

        /// <summary>
        /// OnPropertyChanging runs before the field is assigned, so the old value is still in place
        /// at that point; EditThenUndoAndRedo expects that value ("Bob") back from
        /// GetOriginalValue.
        /// </summary>
        public int Id { get { return _id; } set { OnPropertyChanging("Id"); _id = value; OnPropertyChanged("Id"); } }
        public string Name { get { return _name; } set { OnPropertyChanging("Name"); _name = value; OnPropertyChanged("Name"); } }
        public int Age { get { return _age; } set { OnPropertyChanging("Age"); _age = value; OnPropertyChanged("Age"); } }
        public string Ort { get { return _ort; } set { OnPropertyChanging("Ort"); _ort = value; OnPropertyChanged("Ort"); } }
    }

    public class DataObjectModelTests
    {
        /// <summary>
        /// Each call builds new objects keyed on "Id", the key that SaveChanges merges returned
        /// copies by. Bob appears twice (Ids 1 and 3), which gives the sorts a tie to break, and
        /// only Al has an Ort.
        /// </summary>
        private static DataObjectList<Person> People()
        {
            return new DataObjectList<Person>(new[]
            {
                new Person { Id = 1, Name = "Bob", Age = 5 },
                new Person { Id = 2, Name = "Al", Age = 7, Ort = "Bonn" },
                new Person { Id = 3, Name = "Bob", Age = 2 },
                new Person { Id = 4, Name = "Cy", Age = 4 },
            }, "Id");
        }

        private static T Control<T>(Form form, string name)
        {
            // The field is found by its name; a misspelt name makes GetField return null, and the
            // GetValue call then throws.
            return (T)form.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
        }

        [Fact]
        public void EditThenUndoAndRedo()
        {
            var person = new Person { Name = "Bob", Age = 5 };
            person.BeginEdit();
            person.Name = "Robert";
            person.Age = 6;
            Assert.Equal(DataObjectStateType.Update, person.State);
            Assert.Equal("Bob", person.GetOriginalValue("Name"));

            // Undo steps back one change at a time, newest first. The first step puts Age back
            // from 6 to 5, and State stays Update because Name still differs. The second step
            // restores "Bob" and leaves the object Unchanged.
            person.Undo();
            Assert.Equal(5, person.Age);
            Assert.Equal(DataObjectStateType.Update, person.State);
            person.Undo();
            Assert.Equal("Bob", person.Name);
            Assert.Equal(DataObjectStateType.Unchanged, person.State);

            // Redo reapplies only the change undone last (Name), so Age stays 5.
            person.Redo();
            Assert.Equal("Robert", person.Name);
            Assert.Equal(5, person.Age);
            Assert.Equal(DataObjectStateType.Update, person.State);
            // A null original is put back too.
            person.Ort = "Bonn";
            person.Undo();
            Assert.Null(person.Ort);
            // Undoing back to the start does not end editing: Mode is still Edit.
            Assert.Equal(DataObjectEditMode.Edit, person.Mode);
        }

        [Fact]
        public void CancelEditUndoesOnlyTheChangesSinceBeginEdit()
        {
            var person = new Person { Name = "Bob", Age = 5 };
            IEditableObject edit = person;
            person.BeginEdit();
            person.Name = "Robert";
            edit.BeginEdit();
            // A cancel with no change since its BeginEdit keeps "Robert", which was set before
            // that BeginEdit.
            edit.CancelEdit();
            Assert.Equal("Robert", person.Name);

            edit.BeginEdit();
            person.Age = 6;
            edit.CancelEdit();
            Assert.Equal(5, person.Age);
            Assert.Equal("Robert", person.Name);

            // An item of a list: the list's undo stack serves the cancel.
            var list = People();
            IEditableObject row = list[1];
            list.BeginEdit();
            list[0].Name = "Bobby";
            row.BeginEdit();
            row.CancelEdit();
            row.BeginEdit();
            list[1].Age = 8;
            // This cancel reverts only Age (8 back to 7). The earlier empty cancel must not have
            // touched list[0]'s rename to "Bobby".
            row.CancelEdit();
            Assert.Equal(7, list[1].Age);
            Assert.Equal("Bobby", list[0].Name);
        }

        [Fact]
        public void RolledBackTransactionUndoesItsChanges()
        {
            var person = new Person { Name = "Bob", Age = 5 };
            person.BeginEdit();
            person.Name = "Before";
            // The scope is disposed without Complete, so it rolls back. Both changes made inside
            // are expected undone, while "Before", set outside, stays.
            using (new TransactionScope())
            {
                person.Name = "Inside";
                person.Age = 9;
            }

            Assert.Equal("Before", person.Name);
            Assert.Equal(5, person.Age);

            // One change inside: the change before the transaction stays.
            using (new TransactionScope())
            {
                person.Name = "Once";
            }
            Assert.Equal("Before", person.Name);

            // Inserts and deletes of a list: only those inside are undone.
            var list = People();
            list.BeginEdit();
            // This removes Cy (Id 4) outside any transaction, so that removal survives. The two
            // added rows have Id 0 and would show as zeros if the rollback kept them.
            list.RemoveAt(3);
            using (new TransactionScope())
            {
                list.Add(new Person { Name = "A" });
                list.Add(new Person { Name = "B" });
            }
            Assert.Equal(new[] { 1, 2, 3 }, list.Select(p => p.Id));
            using (new TransactionScope())
            {
                // This removes Bob (Id 3) and then Al (Id 2) inside the scope. After the rollback
                // they are expected back in their old places, giving 1, 2, 3.
                list.RemoveAt(2);
                list.RemoveAt(1);
            }
            Assert.Equal(new[] { 1, 2, 3 }, list.Select(p => p.Id));
        }

        [Fact]
        public void SaveChangesCallsInsertUpdateDeleteAndMergesNewKeys()
        {
            var list = People();
            list.BeginEdit();
            list[1].Age = 8;
            list.RemoveAt(3);
            list.Add(new Person { Name = "New", Age = 1 });
            Assert.True(list.HasChanges);

            var updated = new List<string>();
            var inserted = new List<string>();
            var deleted = new List<string>();
            // Judging by which list each name lands in, the callbacks are update, insert and
            // delete, in that order. The insert callback returns a copy with Id 99, whose key
            // replaces the new row's 0.
            list.SaveChanges(
                p => { updated.Add(p.Name); return p; },
                p => { inserted.Add(p.Name); return new Person { Id = 99, Name = p.Name, Age = p.Age }; },
                p => deleted.Add(p.Name));

            Assert.Equal(new[] { "Al" }, updated);
            Assert.Equal(new[] { "New" }, inserted);
            Assert.Equal(new[] { "Cy" }, deleted);
            // After the save nothing is pending and every row is Unchanged, yet the list stays in
            // Edit mode.
            Assert.False(list.HasChanges);
            Assert.Equal(99, list.Single(p => p.Name == "New").Id);
            Assert.All(list, p => Assert.Equal(DataObjectStateType.Unchanged, p.State));
            Assert.Equal(DataObjectEditMode.Edit, list.Mode);
        }

        [Fact]
        public void MergeFindsAnUpdatedCopyByPrimaryKey()
        {
            var list = People();
            list.BeginEdit();
            list[0].Name = "Bobby";

            // The update callback returns a new object with the same Id. The merge finds list[0]
            // by that key and takes its upper-cased name. Al was not changed, so it is not
            // touched.
            list.SaveChanges(p => new Person { Id = p.Id, Name = p.Name.ToUpper(), Age = p.Age }, p => p, p => { });

            Assert.Equal("BOBBY", list[0].Name);
            Assert.Equal(DataObjectStateType.Unchanged, list[0].State);
            Assert.Equal("Al", list[1].Name);
        }

        [Fact]
        public void UndoInTheListRevertsRemoveAndEdit()
        {
            var list = People();
            list.BeginEdit();
            list[0].Age = 50;
            list.RemoveAt(1);
            Assert.Equal(3, list.Count);

            // The first Undo reverts the newest step, the removal: Al returns at index 1 and no
            // Delete change remains. The second Undo reverts Age from 50 to 5.
            list.Undo();
            Assert.Equal(4, list.Count);
            Assert.Equal("Al", list[1].Name);
            Assert.Empty(list.GetChanges(DataObjectStateType.Delete));

            list.Undo();
            Assert.Equal(5, list[0].Age);
        }

        [Fact]
        public void ListWithoutRemovalKeepsItsStoredItems()
        {
            var list = People();
            list.BeginEdit();
            list.AllowRemove = false;
            // With AllowRemove false, RemoveAt leaves a stored row in place, so Count stays 4.
            list.RemoveAt(1);
            Assert.Equal(4, list.Count);

            // An item added since may still go, as its undo takes it out.
            list.Add(new Person { Name = "New" });
            // Undoing the add still takes the new row out, even though AllowRemove is false.
            list.Undo();
            Assert.Equal(4, list.Count);
        }

        [Fact]
        public void ViewFiltersByCompiledExpressionAndSorts()
        {
            var view = People().DefaultView;

            // Only Bob Id 1 (Age 5) passes. Bob Id 3 fails because his Age is 2.
            view.Filter = "Name = 'Bob' AND Age > 3";
            Assert.Equal(new[] { 1 }, view.Select(p => p.Id));

            // like takes % as a wildcard: 'B%' matches both Bobs (1 and 3), and '%y' matches Cy
            // (4).
            view.Filter = "Name like 'B%'";
            Assert.Equal(new[] { 1, 3 }, view.Select(p => p.Id));
            view.Filter = "Name like '%y'";
            Assert.Equal(new[] { 4 }, view.Select(p => p.Id));

            // The field may stand to the right of the operator: 6 < Age keeps only Al (7).
            view.Filter = "6 < Age";
            Assert.Equal(new[] { 2 }, view.Select(p => p.Id));
            // A field at the start whose name begins with "or" stays a field.
            view.Filter = "Ort = 'Bonn' AND Age > 3";
            Assert.Equal(new[] { 2 }, view.Select(p => p.Id));

            view.Filter = "Name = 'Bob' OR Age > 6";
            // The filter keeps Bob 5, Al 7 and Bob 2, and Age DESC orders them 2, 1, 3. The sort
            // stays in force when the filter changes below: Age > 3 gives Al 7, Bob 5, Cy 4.
            view.Sort = "Age DESC";
            Assert.Equal(new[] { 2, 1, 3 }, view.Select(p => p.Id));
            view.Filter = "Age > 3";
            Assert.Equal(new[] { 2, 1, 4 }, view.Select(p => p.Id));

            view.Filter = "";
            // An empty filter shows every row. Sorting by Name then Age orders Al, Bob (Age 2, Id
            // 3), Bob (Age 5, Id 1), Cy.
            view.Sort = "Name, Age";
            Assert.Equal(new[] { 2, 3, 1, 4 }, view.Select(p => p.Id));
        }

        [Fact]
        public void ComputedColumnIsAColumnOfTheView()
        {
            var view = People().DefaultView;
            // The row comes in as object and must be cast. For view[0] (Bob, 5) the value is
            // "Bob/5".
            view.ComputedColumns.Add("Label", typeof(string), row => ((Person)row).Name + "/" + ((Person)row).Age);

            PropertyDescriptor label = view.GetItemProperties(null).Find("Label", false);
            Assert.True(label.IsReadOnly);
            Assert.Equal(typeof(string), label.PropertyType);
            Assert.Equal("Bob/5", label.GetValue(view[0]));
        }

        [Fact]
        public void SortDialogAppliesTheChosenSortToTheView()
        {
            var view = People().DefaultView;
            using (var form = new SortForm { View = view })
            {
                form.Show();
                // DoEvents lets the form's load handlers fill the list views before the test reads
                // them.
                Application.DoEvents();
                var columns = Control<ListView>(form, "sortColumnsListView");
                var order = Control<ListView>(form, "sortOrderListView");

                columns.Items.Cast<ListViewItem>().Single(i => i.Text == "Age").Selected = true;
                Control<Button>(form, "addColumnButton").PerformClick();
                order.Items[0].Selected = true;
                Control<RadioButton>(form, "descendingRadioButton").Checked = true;
                // OK applies the chosen "Age DESC". With no filter the order is Al 7, Bob 5, Cy 4,
                // Bob 2, giving Ids 2, 1, 4, 3.
                Control<Button>(form, "okButton").PerformClick();
            }

            Assert.Equal("Age DESC", view.Sort);
            Assert.Equal(new[] { 2, 1, 4, 3 }, view.Select(p => p.Id));
        }

        [Fact]
        public void ColumnsDialogHidesAColumn()
        {
            var view = People().DefaultView;
            using (var form = new CustomizeColumnsForm { View = view })
            {
                form.Show();
                Application.DoEvents();
                var visible = Control<ListView>(form, "visibleColumnsListView");
                visible.Items.Cast<ListViewItem>().Single(i => i.Text == "Age").Selected = true;
                // In this dialog the button moves the selected visible column out. Age then counts
                // as hidden both in ColumnAttributes and in the view's property descriptor.
                Control<Button>(form, "addColumnButton").PerformClick();
                Control<Button>(form, "okButton").PerformClick();
            }

            Assert.False(view.ColumnAttributes["Age"].Browsable);
            Assert.False(view.GetItemProperties(null).Find("Age", false).IsBrowsable);
        }
    }
}
