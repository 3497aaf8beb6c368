// Stores study results given as DOCUMENT STUDY RESULT triples in a ReGen.DocumentResults and prints them back per document.
using System;
using System.Collections.Generic;

class Program
{
	static void Main(string[] args)
	{
		var results = new ReGen.DocumentResults();
		var documents = new List<string>();
		for (int i = 0; i + 2 < args.Length; i += 3)
		{
			results.SetResultsForStudy(args[i], args[i + 1], new List<string> { args[i + 2] });
			if (!documents.Contains(args[i]))
				documents.Add(args[i]);
		}
		Console.WriteLine("Empty: " + results.Empty());
		foreach (string document in documents)
		{
			var studies = results.GetDocumentResults(document);
			Console.WriteLine("'" + document + "'" + (studies == null ? ": no results" : ""));
			foreach (var study in studies ?? new SortedDictionary<string, List<string>>())
				Console.WriteLine("  " + study.Key + ": " + string.Join("; ", study.Value));
		}
	}
}
