namespace Ixnovia.Fuzzy.Reports.My
{
}
