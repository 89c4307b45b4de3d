/*
 * Tests Form1's jobs end to end on a temporary map from TestMap.Write, which the constructor
 * opens. xUnit makes a new instance for each test, so each test gets its own file and form.
 * Private controls are reached by their field names through reflection. SavingTo answers the save
 * dialog that Save Meta opens. Dispose closes the map's reader before deleting the file, because
 * that stream keeps it open.
 */
using System;
using System.Collections.Generic;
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
        /// <summary>
        /// The initializers run before the constructor body, so the file exists when OpenMap reads
        /// it.
        /// </summary>
        private readonly string location = TestMap.Write();
        private readonly Form1 form = new Form1();

        public BspScannerTests()
        {
            form.OpenMap(location);
        }

        private static T Field<T>(object owner, string name)
        {
            // The name must match the declared field exactly; otherwise GetField returns null and
            // the call throws NullReferenceException.
            return (T)owner.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic).GetValue(owner);
        }

        [Fact]
        public void OpenMapListsTheStructureBspsByName()
        {
            Assert.Equal(new object[] { "structure\\test_bsp" }, Field<ListBox>(form, "lstBsps").Items.Cast<object>());
            // Tag 1 is the sbsp, whose index offset is 0, so the offset here comes from the
            // scenario's BSP block: 0x2000 + 16 = 0x2010. The size, 932 - 16, equals BspSize 916.
            Assert.Equal(TestMap.BlockOffset + 16, form.Map.index_items.Offset[1]);
            Assert.Equal(TestMap.BspSize, form.Map.index_items.Size[1]);
        }

        [Fact]
        public void ScanIdsNamesTheKnownIdsAndSkipsTheUnknown()
        {
            form.ScanIds();
            // The list holds three IDs, but the unknown one between them has no tag in the index,
            // so only two names appear, in list order.
            Assert.Equal(new object[] { "[bitm]bitmaps\\rock", "[shad]shaders\\rock" }, Field<ListBox>(form, "lstIds").Items.Cast<object>());
            Assert.Equal(-1, form.Map.findIndexNumberByID(TestMap.UnknownId));
        }

        private static IEnumerable<Control> Controls(Control parent)
        {
            // Walks the tree depth first, each control before its children, so nested dialog
            // controls are found as well.
            foreach (Control child in parent.Controls)
                foreach (Control control in Controls(child).Prepend(child))
                    yield return control;
        }

        /// <summary>Runs action, answering the save dialog it opens with location.</summary>
        private static void SavingTo(string location, Action action)
        {
            // A WinForms Timer ticks on the UI thread's message loop, which keeps running while
            // the modal dialog is shown, so the tick can act while action is still blocked.
            Timer poll = new Timer { Interval = 50 };
            poll.Tick += (sender, e) =>
            {
                Form dialog = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Modal);
                if (dialog == null)
                    return;
                // Stops at the first modal form found, so the dialog is filled and confirmed only
                // once.
                poll.Stop();
                Controls(dialog).OfType<ComboBox>().First(c => c.DropDownStyle == ComboBoxStyle.DropDown).Text = location;
                Controls(dialog).OfType<Button>().First(b => b.Text == "Save").PerformClick();
            };
            poll.Start();
            action();
            // Runs once action has returned, that is, once the dialog has closed.
            poll.Dispose();
        }

        [Fact]
        public void TagConverterListsThePointersAndRemoveFromListDropsTheSelected()
        {
            TagConverter converter = form.OpenTagConverter();
            ListBox pointers = Field<ListBox>(converter, "listBox1");
            // The expected entries are sorted by pointer offset; the first is "Reflex At 16 Trans
            // 572".
            Assert.Equal(TestMap.Pointers.OrderBy(p => p[0]).Select(p => "Reflex At " + p[0] + " Trans " + p[1]), pointers.Items.Cast<string>());
            // After sorting, the offsets are 16, 24, 160, 332, 340, 796, so index 1 is the pointer
            // at 24.
            pointers.SelectedIndex = 1;
            Field<Button>(converter, "btnRFList").PerformClick();
            Assert.Equal(TestMap.Pointers.Length - 1, pointers.Items.Count);
            Assert.DoesNotContain("Reflex At 24 Trans 592", pointers.Items.Cast<string>());
            // Save Meta rebases the pointers still listed on the magic typed in New Magic.
            Field<TextBox>(converter, "txtNewMagic").Text = "4096";
            string saved = Path.GetTempFileName();
            // Only the unused path is kept, so the dialog saves to a file that does not yet exist.
            File.Delete(saved);
            SavingTo(saved, () => Field<Button>(converter, "btnSaveMeta").PerformClick());
            byte[] expected = new byte[16].Concat(TestMap.BspData()).ToArray();
            // Header int 0 holds the length with the header included: 916 + 16 = 932.
            TestMap.Put(expected, 0, TestMap.BspSize + 16);
            TestMap.Put(expected, 12, 0x73627370);
            foreach (int[] p in TestMap.Pointers.Where(p => p[0] != 24))
                TestMap.Put(expected, 16 + p[0], 4096 + p[1] + 16);
            Assert.Equal(expected, File.ReadAllBytes(saved));
            File.Delete(saved);
            converter.Dispose();
        }

        [Fact]
        public void ExtractWritesRebasedDataAndOneXmlReflexivePerNonEmptyBlock()
        {
            string extracted = Path.GetTempFileName();
            form.ExtractBsp(extracted);
            byte[] written = File.ReadAllBytes(extracted);
            byte[] expected = new byte[16].Concat(TestMap.BspData()).ToArray();
            // Top-level and nested pointers (the ID list) alike are rebased past the 16-byte header.
            foreach (int[] p in TestMap.Pointers)
                TestMap.Put(expected, 16 + p[0], unchecked((int)0x800AB000) + p[1] + 16);
            Assert.Equal(expected, written);
            XElement xml = XElement.Load(extracted + ".xml");
            Assert.Equal("structure\\test_bsp", (string)xml.Attribute("TagName"));
            Assert.Equal(new[] { "Collision Materials", "Collision Bsp", "Bsp Model 1", "Unknown 328", "Unknown 336", "Nested Reflex" },
                         xml.Elements("Reflexive").Select(r => (string)r.Attribute("Description")));
            File.Delete(extracted);
            File.Delete(extracted + ".xml");
        }

        [Fact]
        public void StructureReadsNoNestedBlocksOfAnEmptyParentAndStepsRawDataByChunk()
        {
            byte[] data = TestMap.BspData();
            // Collision Bsp empty, so its nested fields would be read from the header; Bsp Model 1
            // with a second 176-byte chunk, whose raw offset and size lead it.
            TestMap.Put(data, 20, 0);
            TestMap.Put(data, 24, 0);
            // Bsp Model 1 gets two chunks; the second starts at 660 + 176 = 836, and its first two
            // ints become that chunk's raw offset and size.
            TestMap.Put(data, 156, 2);
            TestMap.Put(data, 660 + 176, 0x1234);
            TestMap.Put(data, 660 + 180, 0x56);
            Structure structure = new Structure(location, new MemoryStream(data), TestMap.BspMagic, "test_bsp");
            structure.Load_H2V_Structure();
            structure.Load_H2V_Raw_Data();
            Assert.Equal(new[] { 0x1234, 0x56, 660 + 176 }, new[] { structure.raw_data[1].offset, structure.raw_data[1].size, structure.raw_data[1].pointer });
            string extracted = Path.GetTempFileName();
            // Extracts with magic 0, since only the XML is checked here.
            structure.Extract(extracted, 0);
            Assert.DoesNotContain("Collision Bsp", XElement.Load(extracted + ".xml").Elements("Reflexive").Select(r => (string)r.Attribute("Parent")));
            File.Delete(extracted);
            File.Delete(extracted + ".xml");
        }

        public void Dispose()
        {
            // Closes the reader first, because its open stream would otherwise stop the temporary
            // map file from being deleted.
            form.Map.br.Close();
            form.Dispose();
            File.Delete(location);
        }
    }
}
