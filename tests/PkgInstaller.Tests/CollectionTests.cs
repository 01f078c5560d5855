using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using quameVik.CoreFoundation;
using Sorting;
using Xunit;

public class CollectionTests
{
    [Fact]
    public void FrameCollectionTakesOnlyItsOwnType()
    {
        FrameCollection<Form> forms = new FrameCollection<Form>("forms");
        Form form = new Form();
        forms.Add(form);

        Assert.Same(form, forms.ToArray()[0]);
        Assert.Throws<ArgumentException>(() => ((IList)forms).Add("not a form"));
        forms.Remove(form);
        Assert.Empty(forms);
    }

    public class Person
    {
        public string Name { get; set; }
        public int Age { get; set; }
    }

    [Fact]
    public void PropertyComparerSortsByEachKeyInTurn()
    {
        PropertyDescriptorCollection properties = TypeDescriptor.GetProperties(typeof(Person));
        ListSortDescriptionCollection sorts = new ListSortDescriptionCollection(new[]
        {
            new ListSortDescription(properties["Name"], ListSortDirection.Ascending),
            new ListSortDescription(properties["Age"], ListSortDirection.Descending),
        });
        List<Person> people = new List<Person>
        {
            new Person { Name = "b", Age = 1 },
            new Person { Name = "a", Age = 1 },
            new Person { Name = "a", Age = 2 },
            new Person { Name = null, Age = 0 },
        };

        people.Sort(new PropertyComparer<Person>(sorts));

        // A missing name sorts before every name.
        Assert.Equal(new[] { "0", "a2", "a1", "b1" }, people.ConvertAll(p => p.Name + p.Age));
    }
}
