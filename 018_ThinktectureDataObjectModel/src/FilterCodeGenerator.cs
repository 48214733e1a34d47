/*
 * Compiles a filter expression string into a small class at runtime and runs it against objects of
 * a given type. CreateCode passes the expression and the type's public instance properties to
 * ExpressionConverter, then uses CodeDOM to build a FilterExpression class whose Filter(item)
 * method returns that expression as bool. It compiles the class in memory against the type's
 * assembly and that assembly's references, and returns a new instance as a plain object.
 * FilterObject then takes that instance and calls Filter on it through reflection, so CreateCode
 * must run first.
 */
using System;
using System.CodeDom.Compiler;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.CodeDom;

using Microsoft.CSharp;
using System.Text;

namespace Thinktecture.DataObjectModel
{
    public static class FilterCodeGenerator
    {
        /// <summary>
        /// Listeners configured for the "CodeGenerator" source receive the generated source text.
        /// </summary>
        private static TraceSource _traceSource = new TraceSource("CodeGenerator");

        public static object CreateCode<T>(string filterExpression)
        {
            return CreateCode(typeof(T), filterExpression);
        }

        /// <summary>
        /// Returns an instance of the compiled FilterExpression class, or null when compilation
        /// succeeds but no type of that name is found.
        /// </summary>
        public static object CreateCode(Type t, string filterExpression)
        {
            try
            {
                PropertyInfo[] properties = t.GetProperties(BindingFlags.Public | BindingFlags.Instance);
                filterExpression = ExpressionConverter.ConvertExpression(filterExpression, properties);

                CodeCompileUnit compileUnit = new CodeCompileUnit();

                CodeNamespace codeNamespace = new CodeNamespace("FilterExpressions");
                codeNamespace.Imports.Add(new CodeNamespaceImport("System"));               

                // Must match the name searched for after compilation.
                string ClassName = "FilterExpression";
                CodeTypeDeclaration helloWorldClass = new CodeTypeDeclaration(ClassName);
                helloWorldClass.IsClass = true;
                helloWorldClass.TypeAttributes = System.Reflection.TypeAttributes.Public;
                CodeConstructor constructor = new CodeConstructor();
                constructor.Attributes = MemberAttributes.Public;
                helloWorldClass.Members.Add(constructor);
                codeNamespace.Types.Add(helloWorldClass);

                CodeMemberMethod method = new CodeMemberMethod();
                method.Attributes = MemberAttributes.Public | MemberAttributes.Final;
                method.Name = "Filter";
                method.ReturnType = new CodeTypeReference(typeof(bool));
                // The parameter is declared with type t, so the compiled class needs t's assembly
                // as a reference.
                method.Parameters.Add(new CodeParameterDeclarationExpression(t, "item"));
                // The C# generator ends this statement with a semicolon, so the converted text
                // must be one bool expression without one. For example, "item.Age > 3" becomes
                // "return item.Age > 3;".
                method.Statements.Add(new CodeSnippetExpression("return " + filterExpression));
                helloWorldClass.Members.Add(method);

                compileUnit.Namespaces.Add(codeNamespace);

                var providerOptions = new Dictionary<string, string> { { "CompilerVersion", "v4.0" } };
                CodeDomProvider provider = new CSharpCodeProvider(providerOptions);
                StringBuilder builder = new StringBuilder();
                StringWriter sourceWriter = new StringWriter(builder);
                CodeGeneratorOptions options = new CodeGeneratorOptions();
                options.BracingStyle = "C";
                // This source text is only used for tracing; the compiler below works from the
                // CodeDOM tree itself.
                provider.GenerateCodeFromCompileUnit(compileUnit, sourceWriter, options);

                // bad hack, but who needs the header docs
                string fullSource=builder.ToString();
                // Drops the generated header so the trace starts at the namespace declaration.
                int begin = fullSource.IndexOf("namespace");
                fullSource = fullSource.Substring(begin, fullSource.Length - begin);

                _traceSource.TraceInformation("CreateCode: Generated Code: {0}", fullSource);

                CompilerParameters compilerParams = new CompilerParameters();
                compilerParams.GenerateInMemory = true;

                // The filter is compiled against the data object type's own assembly and its
                // references, found beside it (there may be no entry program, as in a host's add-in).
                string exeFile = t.Assembly.Location;
                // With /lib, references given as bare file names are resolved in the data type's
                // directory.
                compilerParams.CompilerOptions = "/lib:\"" + Path.GetDirectoryName(exeFile) + "\"";

                compilerParams.ReferencedAssemblies.Add(exeFile);

                // basic libraries
                compilerParams.ReferencedAssemblies.Add("System.dll");
                compilerParams.ReferencedAssemblies.Add("System.Transactions.dll");
                compilerParams.ReferencedAssemblies.Add("System.ServiceModel.dll");
                compilerParams.ReferencedAssemblies.Add("System.Runtime.Serialization.dll");

                // These are only the direct references of t's assembly, not their own references.
                AssemblyName[] referencedAssemblies = t.Assembly.GetReferencedAssemblies();
                GetReferencedAssemblies(compilerParams, referencedAssemblies, Path.GetDirectoryName(exeFile));

                CompilerResults results = provider.CompileAssemblyFromDom(compilerParams, compileUnit);

                // Errors also holds warnings, so a warning alone takes the error branch.
                if (results.Errors.Count == 0)
                {
                    Type[] types = results.CompiledAssembly.GetTypes();
                    foreach (Type possibleType in types)
                    {
                        if (possibleType.Name == "FilterExpression")
                            return Activator.CreateInstance(possibleType);
                    }
                }
                else
                {
                    // The messages are joined with no separator.
                    string errorText = string.Empty;
                    foreach(CompilerError error in results.Errors ) 
                    {
                        errorText += error.ErrorText;
                    }

                    // The catch below wraps this exception again, so callers find the compiler
                    // messages in InnerException.
                    throw new InvalidOperationException(errorText);
                }

                return null;
            }
            catch (Exception ex)
            {
                // Every failure becomes this exception, including a failure in the converter or a
                // missing assembly.
                throw new InvalidOperationException("The given expression has a wrong syntax.", ex);
            }
        }

        private static void GetReferencedAssemblies(CompilerParameters compilerParams, AssemblyName[] names, string libDir)
        {
            foreach (AssemblyName name in names)
            {
                if (name.Name != "mscorlib" &&
                    !name.Name.StartsWith("UIAutomation") &&
                    !name.Name.StartsWith("PresentationFramework") &&
                    !name.Name.StartsWith("PresentationCore") &&
                    !name.Name.StartsWith("ReachFramework") &&
                    !name.Name.StartsWith("WindowsFormsIntegration") &&
                    !name.Name.StartsWith("WindowsBase")
                    )
                {
                    string assemblyName;

                    // Without a CodeBase, a bare file name is used and resolved through /lib. If
                    // only Host.exe exists beside the data type's assembly, a reference named Host
                    // becomes "Host.exe".
                    if (name.CodeBase == null)
                    {
                        assemblyName = name.Name + ".dll";
                        // a referenced program is found beside it as .exe
                        if (!File.Exists(Path.Combine(libDir, assemblyName)) && File.Exists(Path.Combine(libDir, name.Name + ".exe")))
                            assemblyName = name.Name + ".exe";
                    }
                    else
                    {
                        assemblyName = name.CodeBase.Replace("file:///", "").Replace("/", "\\");
                    }

                    // This is an exact string match, so "System.dll", added earlier, is not added
                    // twice for a reference named System.
                    if (!compilerParams.ReferencedAssemblies.Contains(assemblyName))
                    {
                        compilerParams.ReferencedAssemblies.Add(assemblyName);
                    }
                }
            }
        }

        /// <summary>
        /// filterProxy must be an object returned by CreateCode. Filter is found by name among
        /// public instance methods, and its result is unboxed to bool.
        /// </summary>
        public static bool FilterObject<T>(object filterProxy, T item)
        {
            Type proxyType = filterProxy.GetType();

            return (bool)proxyType.InvokeMember("Filter",
                BindingFlags.InvokeMethod | BindingFlags.Public | BindingFlags.Instance,
                null, filterProxy, new object[] { item });
        }
    }
}
