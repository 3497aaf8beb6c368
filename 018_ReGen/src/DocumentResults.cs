/*
 * Stores string lists for each document and study, as a sorted map from document name to a sorted
 * map from study name to list. Whole study maps or single study lists are added or replaced
 * through the setters, and read back by document name. Every method swallows exceptions, so a
 * failed call leaves things as they were and reports nothing.
 */
using System.Collections.Generic;

namespace ReGen
{
	public class DocumentResults
	{
		/// <summary>
		/// Blank names and null results are ignored; otherwise the caller's own dictionary object
		/// is stored, replacing any earlier map for that name.
		/// </summary>
		public void SetDocumentResults(string DocumentName, SortedDictionary<string, List<string>> Results)
		{
			if (!string.IsNullOrWhiteSpace(DocumentName) && Results != null && m_DocumentResults != null)
			{
				try
				{
					if (m_DocumentResults.ContainsKey(DocumentName))
					{
						m_DocumentResults[DocumentName] = Results;
					}
					else
					{
						m_DocumentResults.Add(DocumentName, Results);
					}
				}
				catch
				{
				}
			}
		}
		/// <summary>
		/// Gives null for a blank or unknown name, else the stored map itself, so the caller's
		/// edits change the held data.
		/// </summary>
		public SortedDictionary<string, List<string>> GetDocumentResults(string DocumentName)
		{
			SortedDictionary<string, List<string>> DocumentResults = null;

			try
			{
				if (!string.IsNullOrWhiteSpace(DocumentName) && m_DocumentResults != null)
				{
					try
					{
						if (m_DocumentResults.ContainsKey(DocumentName))
						{
							DocumentResults = m_DocumentResults[DocumentName];
						}
					}
					catch
					{
						DocumentResults = null;
					}
				}
			}
			catch
			{
				DocumentResults = null;
			}

			return DocumentResults;
		}
		public void Clear()
		{
			try
			{
				m_DocumentResults.Clear();
			}
			catch
			{

			}
		}
		/// <summary>
		/// A document whose study map is empty still makes this false.
		/// </summary>
		public bool Empty()
		{
			bool bEmpty = true;
			try
			{
				if (m_DocumentResults.Count != 0)
				{
					bEmpty = false;
				}
			}
			catch
			{
				bEmpty = true;
			}
			return bEmpty;
		}
		/// <summary>
		/// Other studies of the document are kept: setting ("A","S1",x) then ("A","S2",y) leaves A
		/// holding S1:x and S2:y.
		/// </summary>
		public void SetResultsForStudy(string DocumentName, string StudyName, List<string> Results)
		{
			if (!string.IsNullOrWhiteSpace(DocumentName) && !string.IsNullOrWhiteSpace(StudyName) && Results != null && m_DocumentResults != null)
			{
				try
				{
					if (m_DocumentResults.ContainsKey(DocumentName))
					{
						if (m_DocumentResults[DocumentName].ContainsKey(StudyName))
						{
							// Replace the study results for the document
							m_DocumentResults[DocumentName][StudyName] = Results;
						}
						else
						{
							// Add a new study for the document
							m_DocumentResults[DocumentName].Add(StudyName, Results);
						}
					}
					else
					{
						// Create a new study for the new document
						SortedDictionary<string, List<string>> Study = new SortedDictionary<string, List<string>>();
						if (Study != null)
						{
							Study.Add(StudyName, Results);
							m_DocumentResults.Add(DocumentName, Study);
						}
					}
				}
				catch
				{
				}
			}
		}

		SortedDictionary<string, SortedDictionary<string, List<string>>> m_DocumentResults = new SortedDictionary<string, SortedDictionary<string, List<string>>>();
	}
}
