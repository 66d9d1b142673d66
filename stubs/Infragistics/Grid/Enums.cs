// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
namespace Infragistics.Win.UltraWinGrid
{
    public enum SortIndicator { None = 0, Ascending = 1, Descending = 2, Disabled = 3 }

    public enum FilterComparisionOperator
    {
        Equals = 0, NotEquals = 1, LessThan = 2, LessThanOrEqualTo = 3, GreaterThan = 4, GreaterThanOrEqualTo = 5,
        Like = 6, Match = 7, NotLike = 8, DoesNotMatch = 9, StartsWith = 10, DoesNotStartWith = 11,
        EndsWith = 12, DoesNotEndWith = 13, Contains = 14, DoesNotContain = 15, Custom = 16
    }

    public enum FilterLogicalOperator { And = 0, Or = 1 }
}
