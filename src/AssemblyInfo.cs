using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

// Общие сведения об этой сборке предоставляются следующим набором
// атрибутов. Измените значения этих атрибутов для изменения сведений,
// связанных со сборкой.

[assembly:AssemblyTitle("RDS Shadow")]
[assembly:AssemblyCompany("JALVITEC-WEB")]
[assembly:AssemblyProduct("RDS Shadow")]
[assembly:AssemblyCopyright("Copyright © JALVITEC-WEB 2019")]
[assembly:AssemblyTrademark("JALVITEC-WEB")]

[assembly:ComVisible(false)]

// Если этот проект будет видимым для COM-объектов, следующий GUID служит
// идентификатором библиотеки typelib
[assembly:Guid("356ccedd-8a0e-45e5-8519-748278345a66")]

// Сведения о версии сборки состоят из следующих четырех значений:
//
//      Основной номер версии
//      Дополнительный номер версии 
//      Номер сборки
//      Редакция
[assembly:AssemblyVersion("2.5.2.0")]
