using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Serialization;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using PostSharp.Patterns.Diagnostics;


namespace Elledex.Core
{
    /// <summary>
    /// Contains methods that help to serialize and de-serialize different kind of Objects.
    /// Especially the methods are usefull to serialize objects and save them to a file.
    /// </summary>
    public class Serialization<SerializableObject>
    {
        /// <summary>
        /// Creates an empty Core.Serialization object.
        /// It is not necessary to create an object rather static does work as well.
        /// </summary>
        public Serialization()
        {
        }
		
		
		/// <summary>
        /// Serializes an object an saves it to the given filename.
        /// The Example shows how to save an object that was implemented just for demonstration.
		/// Example: 
        /// <code>
        /// /******** HOW TO IMPLEMENT THE SERIALIZABLE CLASS ********/
        /// 
        /// /// USE THE CORE NAMESPACE:
        /// using Elledex.Core;
        /// 
        /// /// IMPLEMENT YOUR SERIALIZABLE CLASS:
        /// public class ClassToBeSerialized
        ///{
        ///       public int Age;
        ///       public string Name;
        ///
        ///       // The default constructor used by XMLSerializer.
        ///       public ClassToBeSerialized()
        ///       {}
        ///
        ///       // The constructor that takes a type name.
        ///       public ClassToBeSerialized(string name, int age)
        ///       {
        ///           Name = name;
        ///           Age = age;
        ///       }
        ///}
        ///
        ///public class Program
        ///{
        ///        static void Main(string[] args)
        ///        {             /// SUGGESTION TO CREATE AN OBJECT OF THIS CLASS TO FILL IT WITH DATA:
        ///                ClassToBeSerialized     myClass;
        ///                myClass = new ClassToBeSerialized();
        ///                myClass.Name = "Example";
        ///                myClass.Age = 32;
        ///
        ///                /// SUGGESTION TO SERIALIZE THAT OBJECT TO A FILE
        ///                Serialization<ClassToBeSerialized>.SaveToFile("C:\\MyFile.myclass", myClass);
        ///        }
        ///}
        ///
        /// /******** HOW TO YOU CAN LOAD THE SERIALIZABLE FILE *********/
        /// 
        /// /// Create an object of the file and load it:
        /// ClassToBeSerialized loadedClass = Serialization<ClassToBeSerialized>.LoadFromFile("C:\\MyFile.myclass"); 
        /// </code>
        /// </summary>
        /// <param name="filename">
        /// Path and name of the file the object shall be saved to.
        /// </param>
        /// <param name="obj">
        /// The object to be serialized.
        /// </param>
		public static void SaveToFile(string filename, SerializableObject obj)
        {
			// XmlSerializer only handles public types with a public parameterless constructor, and
			// it writes only public fields and properties. Any other type fails here with
			// InvalidOperationException before the file is touched. A new serializer is built on
			// each call.
			XmlSerializer serializer = new XmlSerializer(typeof(SerializableObject));
			// StreamWriter(filename) creates the file or overwrites an existing one, writing
			// UTF-8. If Serialize throws partway, the file is left truncated or partly written.
			using (StreamWriter writer = new StreamWriter(filename))
			{
				serializer.Serialize(writer, obj);
				// Closing inside the using block flushes and releases the file before the block
				// ends. The disposal that follows is then a no-op.
				writer.Close(); 
			}
        }

        /// <summary>
        /// Serializes an object and returns it as string.
        /// The Example shows how to save an object that was implemented just for demonstration.
		/// Example: 
        /// <code>
        /// /******** HOW TO IMPLEMENT THE SERIALIZABLE CLASS ********/
        /// 
        /// /// USE THE CORE NAMESPACE:
        /// using Elledex.Core;
        /// 
        /// /// IMPLEMENT YOUR SERIALIZABLE CLASS:
        /// public class ClassToBeSerialized
        ///{
        ///       public int Age;
        ///       public string Name;
        ///
        ///       // The default constructor used by XMLSerializer.
        ///       public ClassToBeSerialized()
        ///       {}
        ///
        ///       // The constructor that takes a type name.
        ///       public ClassToBeSerialized(string name, int age)
        ///       {
        ///           Name = name;
        ///           Age = age;
        ///       }
        ///}
        ///
        ///public class Program
        ///{
        ///        static void Main(string[] args)
        ///        {             /// SUGGESTION TO CREATE AN OBJECT OF THIS CLASS TO FILL IT WITH DATA:
        ///                ClassToBeSerialized     myClass;
        ///                myClass = new ClassToBeSerialized();
        ///                myClass.Name = "Example";
        ///                myClass.Age = 32;
        ///
        ///                /// SUGGESTION TO SERIALIZE THAT OBJECT TO A STRING
        ///                 string objAsString = Serialization<ClassToBeSerialized>.SaveToString(myClass);
        ///                 
        ///                 /// PRINT OUT THE STRING
        ///                 Console.WriteLine(objAsString);
        ///        }
        ///}
        ///
        /// /******** HOW TO YOU CAN LOAD THE SERIALIZABLE STRING *********/
        /// 
        /// /// Create a serialized string (not done here) and load it:
        /// ClassToBeSerialized loadedClass = Serialization<ClassToBeSerialized>.LoadFromString(serializedString); 
        /// </code>
        /// </summary>
        /// <param name="obj">
        /// The object to be serialized.
        /// </param>
        public static string SaveToString(SerializableObject obj)
        {
            // The text is copied out before the writer is disposed, so the returned string holds
            // the complete XML.
            string result;
            // The serializer is created for the static type argument. Passing an instance of a
            // derived class fails unless that class is known to the serializer, for example
            // through XmlInclude.
            XmlSerializer serializer = new XmlSerializer(typeof(SerializableObject));
            using (StringWriter writer = new StringWriter())
            {
                serializer.Serialize(writer, obj);
                // Read the text only after Serialize returns, because the StringWriter holds the
                // complete document at that point. A StringWriter reports UTF-16, so the XML
                // declaration in this string names utf-16 and not the encoding of any file it is
                // later written to.
                result = writer.ToString();
                // Closing a StringWriter does not clear its text, and the text was already copied
                // into result above.
                writer.Close();
            }
		
			return (result);
        }

        /// <summary>
        /// Serializes an object and returns it as array of bytes.
        /// The Example shows how to save an object that was implemented just for demonstration.
		/// Example: 
        /// <code>
        /// /******** HOW TO IMPLEMENT THE SERIALIZABLE CLASS ********/
        /// 
        /// /// USE THE CORE NAMESPACE:
        /// using Elledex.Core;
        /// 
        /// /// IMPLEMENT YOUR SERIALIZABLE CLASS:
        /// public class ClassToBeSerialized
        ///{
        ///       public int Age;
        ///       public string Name;
        ///
        ///       // The default constructor used by XMLSerializer.
        ///       public ClassToBeSerialized()
        ///       {}
        ///
        ///       // The constructor that takes a type name.
        ///       public ClassToBeSerialized(string name, int age)
        ///       {
        ///           Name = name;
        ///           Age = age;
        ///       }
        ///}
        ///
        ///public class Program
        ///{
        ///        static void Main(string[] args)
        ///        {             /// SUGGESTION TO CREATE AN OBJECT OF THIS CLASS TO FILL IT WITH DATA:
        ///                ClassToBeSerialized     myClass;
        ///                myClass = new ClassToBeSerialized();
        ///                myClass.Name = "Example";
        ///                myClass.Age = 32;
        ///
        ///                /// SUGGESTION TO SERIALIZE THAT OBJECT TO AN ARRAY OF BYTES
        ///                byte[] serializedObject = Serialization<ClassToBeSerialized>.SaveToBytes(myClass);
        ///        }
        ///}
        ///
        /// /******** HOW TO YOU CAN LOAD THE SERIALIZED BYTES *********/
        /// 
        /// /// Create array of bytes (not done here) and load it:
        /// ClassToBeSerialized loadedClass = Serialization<ClassToBeSerialized>.LoadFromBytes(serializedObject); 
        /// </code>
        /// </summary>
        /// <param name="obj">
        /// The object to be serialized.
        /// </param>
        public static byte[] SaveToBytes(SerializableObject obj)
        {
            // The bytes are taken after the writer is closed so the array holds the full document,
            // never a partly flushed one.
            byte[] result;
            using (MemoryStream stream = new MemoryStream())
            {
                // Creating the serializer inside the stream's using block has no effect on the
                // output, because it does not touch the stream until Serialize is called.
                XmlSerializer serializer = new XmlSerializer(typeof(SerializableObject));
                // Write the XML through a StreamWriter and close it before reading the stream. The
                // writer buffers its output, and closing it flushes the last characters into the
                // MemoryStream. Closing the writer also closes the MemoryStream, but ToArray still
                // works on a closed MemoryStream.
                using (StreamWriter writer = new StreamWriter(stream))
                {
                    serializer.Serialize(writer, obj);
                    writer.Close();
                }
                // The bytes carry the StreamWriter's default UTF-8 encoding without a byte order
                // mark, so the result round-trips through LoadFromBytes, whose StreamReader also
                // defaults to UTF-8.
                result = stream.ToArray();
            }
		
			return (result);
        }

        /// <summary>
        /// Serializes an object binary and saves it to the given filename.
        /// The Example shows how to save an object that was implemented just for demonstration.
		/// Example: 
        /// <code>
        /// /******** HOW TO IMPLEMENT THE SERIALIZABLE CLASS ********/
        /// 
        /// /// USE THE CORE NAMESPACE:
        /// using Elledex.Core;
        /// 
        /// /// IMPLEMENT YOUR SERIALIZABLE CLASS:
        /// public class ClassToBeSerialized
        ///{
        ///       public int Age;
        ///       public string Name;
        ///
        ///       // The default constructor used by XMLSerializer.
        ///       public ClassToBeSerialized()
        ///       {}
        ///
        ///       // The constructor that takes a type name.
        ///       public ClassToBeSerialized(string name, int age)
        ///       {
        ///           Name = name;
        ///           Age = age;
        ///       }
        ///}
        ///
        ///public class Program
        ///{
        ///        static void Main(string[] args)
        ///        {             /// SUGGESTION TO CREATE AN OBJECT OF THIS CLASS TO FILL IT WITH DATA:
        ///                ClassToBeSerialized     myClass;
        ///                myClass = new ClassToBeSerialized();
        ///                myClass.Name = "Example";
        ///                myClass.Age = 32;
        ///
        ///                /// SUGGESTION TO SERIALIZE THAT OBJECT TO A FILE IN THE WAY THE .NET BINARY CONVERTER DOES IT
        ///                Serialization<ClassToBeSerialized>.SaveToFileBinary("C:\\MyFile.myclass", myClass);
        ///        }
        ///}
        /// </code>
        /// </summary>
        /// <param name="filename">
        /// Path and name of the file the object shall be saved to.
        /// </param>
        /// <param name="obj">
        /// The object to be serialized.
        /// </param>
        public static void SaveToFileBinary(string filename, SerializableObject obj)
        {
            // The MemoryStream only buffers the binary form and is released once the bytes are
            // written.
            using (MemoryStream stream = new MemoryStream())
            {
                // BinaryFormatter needs the type and everything it references to be marked
                // [Serializable]. The StreamingContext with the File state is passed to the type's
                // serialization callbacks and ISerializable constructors, so a type can tell it is
                // being written to a file.
                var formatter = new BinaryFormatter(null, new StreamingContext(StreamingContextStates.File));
                // The whole object is serialized into memory first. If Serialize throws, the
                // target file is never opened and any existing content stays intact.
                formatter.Serialize(stream, obj);
                // WriteAllBytes creates or overwrites the file in one step.
                File.WriteAllBytes(filename, stream.ToArray());
            }
        }
		
        /// <summary>
        /// Loads an object from the given filename.
        /// The Example shows how to load an object that was implemented just for demonstration.
		/// Example: 
        /// <code>
        /// /******** HOW TO IMPLEMENT THE SERIALIZABLE CLASS ********/
        /// 
        /// /// USE THE CORE NAMESPACE:
        /// using Elledex.Core;
        /// 
        /// /// IMPLEMENT YOUR SERIALIZABLE CLASS:
        /// public class ClassToBeSerialized
        ///{
        ///       public int Age;
        ///       public string Name;
        ///
        ///       // The default constructor used by XMLSerializer.
        ///       public ClassToBeSerialized()
        ///       {}
        ///
        ///       // The constructor that takes a type name.
        ///       public ClassToBeSerialized(string name, int age)
        ///       {
        ///           Name = name;
        ///           Age = age;
        ///       }
        ///}
        ///
        /// /******** HOW TO YOU CAN LOAD THE SERIALIZABLE FILE *********/
        /// 
        /// /// Create an object of the file and load it:
        /// ClassToBeSerialized loadedClass = Serialization<ClassToBeSerialized>.LoadFromFile("C:\\MyFile.myclass"); 
        /// </code>
        /// </summary>
        /// <param name="filename">
        /// Path and name of the file, the object shall be loaded from.
        /// </param>
        public static SerializableObject LoadFromFile(string filename)
        {
            // The result starts as the default value, so it stays null or zero when the file does
            // not exist.
            SerializableObject result;
			
			result = default(SerializableObject);
			
			// A missing file is not an error here. The method returns default(SerializableObject),
			// which is null for reference types. The other loaders throw on bad input instead, so
			// callers must check for null only on this path.
			if (File.Exists(filename))
			{
				// If the file exists but is empty or is not XML for this type, Deserialize throws
				// InvalidOperationException and nothing is returned.
				XmlSerializer serializer = new XmlSerializer(typeof(SerializableObject));
				using (StreamReader reader = new StreamReader(filename))
				{
					result = (SerializableObject) serializer.Deserialize(reader);
					// The using block would close the reader as well, and closing it twice does no
					// harm.
					reader.Close();
				}
			}
			
			return (result);
        }

        /// <summary>
        /// Loads an object from the given serialized string.
        /// The Example shows how to load an object that was implemented just for demonstration.
		/// Example: 
        /// <code>
        /// /******** HOW TO IMPLEMENT THE SERIALIZABLE CLASS ********/
        /// 
        /// /// USE THE CORE NAMESPACE:
        /// using Elledex.Core;
        /// 
        /// /// IMPLEMENT YOUR SERIALIZABLE CLASS:
        /// public class ClassToBeSerialized
        ///{
        ///       public int Age;
        ///       public string Name;
        ///
        ///       // The default constructor used by XMLSerializer.
        ///       public ClassToBeSerialized()
        ///       {}
        ///
        ///       // The constructor that takes a type name.
        ///       public ClassToBeSerialized(string name, int age)
        ///       {
        ///           Name = name;
        ///           Age = age;
        ///       }
        ///}
        ///
        /// /******** HOW TO YOU CAN LOAD THE SERIALIZABLE STRING *********/
        /// 
        /// /// Create a serialized string (not done here) and load it:
        /// ClassToBeSerialized loadedClass = Serialization<ClassToBeSerialized>.LoadFromString(serializedString); 
        /// </code>
        /// </summary>
        /// <param name="serializedObject">
        /// A String where the object is saved as serialized string.
        /// </param>
        public static SerializableObject LoadFromString(string serializedObject)
        {
            // Nothing is cached between calls, so every load builds its own serializer.
            SerializableObject result;
			
            XmlSerializer serializer = new XmlSerializer(typeof(SerializableObject));
            // A null string makes the StringReader constructor throw ArgumentNullException. An
            // empty or malformed string makes Deserialize throw InvalidOperationException.
            using (StringReader reader = new StringReader(serializedObject))
            {
                // The XML root element must match the one XmlSerializer produces for this type.
                // Text saved for another type fails here rather than returning a partial object.
                result = (SerializableObject)serializer.Deserialize(reader);
                reader.Close();
            }
		
			return (result);
        }

        /// <summary>
        /// Loads an object from the given array of bytes.
        /// The Example shows how to load an object that was implemented just for demonstration.
		/// Example: 
        /// <code>
        /// /******** HOW TO IMPLEMENT THE SERIALIZABLE CLASS ********/
        /// 
        /// /// USE THE CORE NAMESPACE:
        /// using Elledex.Core;
        /// 
        /// /// IMPLEMENT YOUR SERIALIZABLE CLASS:
        /// public class ClassToBeSerialized
        ///{
        ///       public int Age;
        ///       public string Name;
        ///
        ///       // The default constructor used by XMLSerializer.
        ///       public ClassToBeSerialized()
        ///       {}
        ///
        ///       // The constructor that takes a type name.
        ///       public ClassToBeSerialized(string name, int age)
        ///       {
        ///           Name = name;
        ///           Age = age;
        ///       }
        ///}
        ///
        /// /******** HOW TO YOU CAN LOAD THE SERIALIZED BYTES *********/
        /// 
        /// /// Create array of bytes (not done here) and load it:
        ///ClassToBeSerialized loadedClass = Serialization<ClassToBeSerialized>.LoadFromBytes(serializedObject); 
        /// </code>
        /// </summary>
        /// <param name="serializedObject">
        /// An array of bytes where the object is serialized.
        /// </param>
        public static SerializableObject LoadFromBytes(byte[] serializedObject)
        {
            // The byte array is read as it is, with no copy, for the life of the reader only.
            SerializableObject result;
			
            XmlSerializer serializer = new XmlSerializer(typeof(SerializableObject));
            // The StreamReader takes ownership of the MemoryStream and disposes it with itself. A
            // null array makes the MemoryStream constructor throw ArgumentNullException. An empty
            // array reaches Deserialize, which throws InvalidOperationException.
            using (StreamReader reader = new StreamReader(new MemoryStream(serializedObject)))
            {
                // StreamReader detects a byte order mark if one is present, so bytes written as
                // UTF-16 with a mark also load. Without a mark they are read as UTF-8.
                result = (SerializableObject)serializer.Deserialize(reader);
                reader.Close();
            }
		
			return (result);
        }
    }
}
