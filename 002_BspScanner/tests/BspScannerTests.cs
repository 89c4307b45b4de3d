using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml.Linq;
using BspScanner.Tag_Converter;
using projLite;
using Xunit;

namespace BspScannerTests
{
    /// <summary>BspScanner's jobs, run through Form1 on a map that TestMap writes.</summary>
    public class BspScannerTests : IDisposable
    {
        private readonly string location = TestMap.Write();
        private readonly Form1 form = new Form1();

        public BspScannerTests()
        {
            form.OpenMap(location);
        }

        private static T Field<T>(object owner, string name)
        {
            return (T)owner.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic).GetValue(owner);
        }

        [Fact]
        public void OpenMapListsTheStructureBspsByName()
        {
            Assert.Equal(new object[] { "structure\\test_bsp" }, Field<ListBox>(form, "lstBsps").Items.Cast<object>());
            Assert.Equal(TestMap.BlockOffset + 16, form.Map.index_items.Offset[1]);
            Assert.Equal(TestMap.BspSize, form.Map.index_items.Size[1]);
        }

        [Fact]
        public void ScanIdsNamesTheKnownIdsAndSkipsTheUnknown()
        {
            form.ScanIds();
            Assert.Equal(new object[] { "[bitm]bitmaps\\rock", "[shad]shaders\\rock" }, Field<ListBox>(form, "lstIds").Items.Cast<object>());
            Assert.Equal(-1, form.Map.findIndexNumberByID(TestMap.UnknownId));
        }

        [Fact]
        public void TagConverterListsThePointersAndRemoveFromListDropsTheSelected()
        {
            TagConverter converter = form.OpenTagConverter();
            ListBox pointers = Field<ListBox>(converter, "listBox1");
            Assert.Equal(TestMap.Pointers.OrderBy(p => p[0]).Select(p => "Reflex At " + p[0] + " Trans " + p[1]), pointers.Items.Cast<string>());
            pointers.SelectedIndex = 1;
            Field<Button>(converter, "btnRFList").PerformClick();
            Assert.Equal(TestMap.Pointers.Length - 1, pointers.Items.Count);
            Assert.DoesNotContain("Reflex At 24 Trans 592", pointers.Items.Cast<string>());
            converter.Dispose();
        }

        [Fact]
        public void ExtractWritesRebasedDataAndOneXmlReflexivePerNonEmptyBlock()
        {
            string extracted = Path.GetTempFileName();
            form.ExtractBsp(extracted);
            byte[] written = File.ReadAllBytes(extracted);
            byte[] expected = new byte[16].Concat(TestMap.BspData()).ToArray();
            // Top-level pointers are rebased on the 16-byte header, nested ones (the ID list) are not.
            foreach (int[] p in TestMap.Pointers)
                TestMap.Put(expected, 16 + p[0], unchecked((int)0x800AB000) + p[1] + (p[0] == 796 ? 0 : 16));
            Assert.Equal(expected, written);
            XElement xml = XElement.Load(extracted + ".xml");
            Assert.Equal("structure\\test_bsp", (string)xml.Attribute("TagName"));
            Assert.Equal(new[] { "Collision Materials", "Collision Bsp", "Bsp Model 1", "Unknown 328", "Unknown 336", "Nested Reflex" },
                         xml.Elements("Reflexive").Select(r => (string)r.Attribute("Description")));
            File.Delete(extracted);
            File.Delete(extracted + ".xml");
        }

        public void Dispose()
        {
            form.Map.br.Close();
            form.Dispose();
            File.Delete(location);
        }
    }
}
